' Produces printed, previewed or exported listings of IDE source code through the shared printer
' control. OutputSourceCode is the entry point: it blocks a second concurrent run, resets shared
' counters and globals, asks for an export file or printer setup, configures the printer and opens
' a document. It then dispatches on the PrintWhat option to routines that write solutions,
' projects, items, code elements or selections. Afterwards it adds the table of contents and cover
' sheet, ends the document, reorders pages, converts to PDF when asked, then prints or closes the
' preview. Its Finally block resets the operation globals so the next run can start.
Option Compare Text
Option Strict Off
Option Explicit On
Imports EnvDTE
Imports VSLangProj
Imports Microsoft.VisualBasic.Compatibility
Imports AxVSPrinter7Lib
Imports VSPrinter7Lib
Imports System.Runtime.InteropServices
Imports System.Xml
Imports System.IO

Partial Friend Class clsCodeProcessor
	Implements IDisposable
	
	'Progress counters and the last page that the index covers, reset at the start of each run
	Private m_ProgressCounterProjects As Integer
	Private m_ProgressCounterProjectItems As Integer
	Private m_ProgressCounterMembers As Integer
	Private m_ProgressCounterMemberLines As Integer
	Private m_LastPageIndexed As Integer

	''' <summary>
	''' Creates the collections that the output routines share. OutputSourceCode clears
	''' m_indexEntries and m_tocEntries rather than creating them, so they must already exist before
	''' the first run.
	''' </summary>
	Public Sub New()
		MyBase.New()
		m_indexEntries = New SortedList
		m_tocEntries = New SortedList
		' A SortedList, so AddProjectItemDetails reads the members of an item back in key order
		' rather than in the order they were added.
		m_Members = New SortedList
		' Looked up by a code element's FullName in the custom selection branch to get the line
		' span used to size the progress meter.
		m_MembersCache = New Hashtable
		m_Comments = New ArrayList
	End Sub

	''' <summary>
	''' Only the preview form is released here. Setting the field to Nothing makes a second Dispose
	''' call do nothing.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		If Not m_fPreview Is Nothing Then
			m_fPreview.Dispose()
			m_fPreview = Nothing
		End If
	End Sub
	
#Region "Source Code Output Procedures"
	
	'------------------------------------------------------------------------------
	' Description: Outputs to the printer the all the source code in the Solution.
	'Parameters :
	' OuputType
	'------------------------------------------------------------------------------
	Friend Sub OutputSourceCode(ByVal OutputType As enOutputType, Optional ByVal NodesToPrint As Collection = Nothing)
		Dim fExport As frmExport
        ' Stays empty in this method; it is what ShowError receives as context when the run fails.
        Dim ErrorContext As String = ""

        ' Cleared before anything is written. After the dispatch it decides whether the document
        ' is finished or killed, and the Finally block uses it to decide whether to close the
        ' preview.
        g_SomeOutputGenerated = False

        Const ThisProcedureName As String = "OutputSourceCode"

        Try

            ' Every Exit Sub below is inside this Try, so the Finally block at the end still runs
            ' and resets the shared operation state.
            g_objTrace.SetContext(COMPONENT_NAME, ThisProcedureName, "")

            'start off
            Dim CoverSheetFirstPage As Integer = -1
            ' -1 means the cover sheet was not written; the page move after EndDoc runs only when
            ' these values have changed from -1.
            Dim CoverSheetLastPage As Integer = -1
            Dim BookMarkName As String = ""
            Dim ProjectItemExportFileName As String = ""
            ' Same convention for the table of contents pages. OutputTOC receives them in the
            ' order last page, first page.
            Dim FirstPageNumber As Integer = -1
            Dim LastPageNumber As Integer = -1

            ' Without the automation object there is no solution to read, so the run stops before
            ' any state is changed except what Finally resets.
            If g_objDTE Is Nothing Then
                Exit Sub
            End If


            Dim printingType As enPrintWhat
            Dim Project As EnvDTE.Project
            Dim ScreenBounds As System.Drawing.Rectangle

            ' Finally restores the default cursor, so every exit path, including errors, gives the
            ' cursor back.
            Cursor.Current = Cursors.WaitCursor

            g_objTrace.Context = "Clear index entries"
            ' The index is cleared here at the start, while the TOC is cleared only after the
            ' export or printer dialog has been accepted.
            m_indexEntries.Clear()

            'Reset progress counters
            m_ProgressCounterProjects = 0
            m_ProgressCounterProjectItems = 0
            m_ProgressCounterMembers = 0
            m_ProgressCounterMemberLines = 0
            ' Part of the per-run reset, set before any dialog so a value left from the previous
            ' run cannot leak into this one.
            g_CancelledDueToUnregisteredVersion = False

            'reset the export file
            g_ExportFile = ""

            ' A cancel flag still set from earlier makes this call return at once; Finally then
            ' clears the flag, so the next call proceeds normally.
            If g_fCancelPrinting Then
                g_CurrentOperation = enOperations.NO_OPERATION

                g_objTrace.LogTrace("Exiting because operation was cancelled")

                Cursor.Current = Cursors.Default
                Exit Sub
            Else

                g_objTrace.Context = "g_CurrentOperation=" & g_CurrentOperation.ToString

                ' Any value other than NO_OPERATION means a run is still underway, so the user is
                ' told which kind and this call returns without touching the preview or printer.
                If g_CurrentOperation <> enOperations.NO_OPERATION Then
                    'prevent re-entrancy
                    Dim operation As String = ""

                    ' Builds the first word of the warning from the running operation; an unlisted
                    ' value leaves it empty.
                    Select Case g_CurrentOperation
                        Case enOperations.EXPORT_OPERATION : operation = "Exporting "
                        Case enOperations.PREVIEW_OPERATION : operation = "Previewing "
                        Case enOperations.PRINT_OPERATION : operation = "Printing "

                    End Select

                    MsgBox(operation & " is in progress progress", MsgBoxStyle.Exclamation)

                    Exit Sub

                Else
                    g_objTrace.Context = "Create frmPreview"
                    ' A new preview form is created on every run; it owns the progress panels and
                    ' the PDF converter used later on.
                    m_fPreview = New frmPreview

                    ' Pumps pending window messages so the newly created form is processed before
                    ' its printer control is set up.
                    DoEvents()

                    g_objTrace.Context = "Initialise printer"
                    ' InitialisePrinter is handed the preview form's printer control; everything
                    ' after this writes through g_vsPrinter.
                    InitialisePrinter(m_fPreview.vsPrinter, False)

                    ' Records the operation for the re-entry guard and the final steps. An
                    ' OutputType outside these three leaves NO_OPERATION, which later counts as
                    ' not previewing, so the preview is closed.
                    If OutputType = enOutputType.otExport Then
                        g_CurrentOperation = enOperations.EXPORT_OPERATION
                    ElseIf OutputType = enOutputType.otPrint Then
                        g_CurrentOperation = enOperations.PRINT_OPERATION
                    ElseIf OutputType = enOutputType.otPreview Then
                        g_CurrentOperation = enOperations.PREVIEW_OPERATION


                    End If

                    ' Read once here to drive the dispatch; the table of contents step further
                    ' down reads PrintWhat from the options again.
                    printingType = g_objOptions.General.PrintWhat

                    g_objTrace.Context = "PrintWhat=" & printingType.ToString

                    'If we are exporting then ask the user for the name of the file to export to
                    If OutputType = enOutputType.otExport Then
                        Dim Path As String = ""
                        Dim CurrentProject As EnvDTE.Project = Nothing
                        Dim rtfEnabled As Boolean

                        rtfEnabled = True


                        '---------------------------------------------------------------
                        ' Ask the user for the path and name of the file to export to
                        '---------------------------------------------------------------
                        fExport = New frmExport

                        ' When RTF export is allowed all four format choices are enabled;
                        ' otherwise only PDF is offered, and it is preselected.
                        If rtfEnabled Then
                            fExport.rbtnHTMLPlain.Enabled = True
                            fExport.rbtnRtf.Enabled = True
                            fExport.rbtnPDF.Enabled = True
                            fExport.rbtnHTMLPaged.Enabled = True


                        Else
                            fExport.rbtnHTMLPlain.Enabled = False
                            fExport.rbtnHTMLPaged.Enabled = False
                            fExport.rbtnRtf.Enabled = False
                            fExport.rbtnPDF.Enabled = True
                            fExport.rbtnPDF.Checked = True

                        End If

                        ' Builds the suggested export path. For the solution-wide choices it is
                        ' named after the solution file; for the rest after the project of the
                        ' active document.
                        Select Case printingType
                            Case enPrintWhat.pwCurrentSolution, enPrintWhat.pwCustomSelection, enPrintWhat.pwSelectedProjects, enPrintWhat.pwSelectedProjectItems
                                'use supplied export directory

                                If Directory.Exists(g_objOptions.Export.ExportDirectory) Then
                                    Path = System.IO.Path.Combine(g_objOptions.Export.ExportDirectory, System.IO.Path.GetFileName(g_objDTE.Solution.FullName))
                                Else
                                    ' Solution.FullName is a full path, so Path.Combine returns it
                                    ' unchanged; D:\Src\App.sln becomes D:\Src\App after the strip
                                    ' below, beside the solution.
                                    Path = System.IO.Path.Combine(Directory.GetCurrentDirectory, g_objDTE.Solution.FullName)
                                End If

                            Case Else

                                ' The project can only be found through the active document, so
                                ' with no document open the run stops before the dialog is shown.
                                If IsNothing(g_objDTE.ActiveDocument) Then
                                    MsgBox("There are no code windows open to determine current project", MsgBoxStyle.Exclamation)
                                    Cursor.Current = Cursors.Default
                                    Exit Sub

                                End If

                                ' Sets the shared current item, project and solution that later
                                ' steps and the registration prompt read.
                                g_CurrentProjectItem = g_objDTE.ActiveDocument.ProjectItem
                                g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                g_CurrentSolution = g_CurrentProject.DTE.Solution

                                If Directory.Exists(g_objOptions.Export.ExportDirectory) Then
                                    Path = System.IO.Path.Combine(g_objOptions.Export.ExportDirectory, g_CurrentProject.Name)
                                Else
                                    Path = System.IO.Path.Combine(Directory.GetCurrentDirectory, g_CurrentProject.Name)
                                End If

                        End Select

                        'make sure that the file does not have an extension
                        If IO.Path.HasExtension(Path) Then
                            ' Leaves the name without an extension, so the file extension can be
                            ' chosen for whichever format the user selects.
                            Path = IO.Path.Combine(IO.Path.GetDirectoryName(Path), IO.Path.GetFileNameWithoutExtension(Path))
                        End If


                        ' The export form reads this suggested path from the options; the chosen
                        ' file comes back in g_ExportFile, which was cleared earlier, so an empty
                        ' value afterwards means nothing was chosen.
                        g_objOptions.Export.Path = Path


                        ' Shown modally, so nothing below runs until the user has closed the
                        ' export form.
                        fExport.ShowDialog()

                        '---------------------------------------------------------------
                        '---------------------------------------------------------------


                        If g_ExportFile = "" Then

                            'user cancelled the operation most likely so cancel me too

                            g_CurrentPrintingMode = enPrinting.PRINTING_NOTHING
                            ' Returning here leaves the new preview form open with no output;
                            ' Finally closes and disposes it because g_SomeOutputGenerated is
                            ' still False.
                            g_CurrentOperation = enOperations.NO_OPERATION
                            Exit Sub
                        End If


                    ElseIf OutputType = enOutputType.otPrint Then


                        ' For printing, the printer setup dialog must be accepted; a False result
                        ' ends the run, and Finally resets the operation set a few steps earlier.
                        With g_vsPrinter
                            g_objTrace.Context = "Show Printer Setup dialog box"
                            If Not .PrintDialog(PrintDialogSettings.pdPrinterSetup) Then
                                'user has possibly aborted out
                                g_objTrace.LogTrace("Exiting print dialog returned false")

                                Cursor.Current = Cursors.Default
                                Exit Sub

                            End If

                        End With
                    End If

                    'clear the TOC
                    m_tocEntries.Clear()

                    ' Per-run counters for line numbering, item counting and prompts; from here on
                    ' the run can no longer be abandoned by a dialog.
                    g_fCancelPrinting = False
                    g_LineNumber = 1
                    g_ProjectItemLineCount = 1
                    g_ProjectItemCount = 1
                    g_Prompted = False

                    ' Index page tracking starts again from the first page for each run.
                    m_LastPageIndexed = 1

                    'unstack all previous code declarations
                    g_objDrawConnections.UnstackAll()

                    ' Printing mode starts at nothing; the branches below set source code mode
                    ' before they write pages.
                    g_CurrentPrintingMode = enPrinting.PRINTING_NOTHING

                    'Set properties
                    Select Case OutputType
                        Case enOutputType.otExport
                            With g_vsPrinter

                                ' The %d in the text is left as a placeholder for the printer
                                ' control's abort window.
                                .AbortTextPage = "Now Exporting Page %d to " & g_ExportFile

                                'Clear VS.NETcodePrint 6.0 properties
                                .ExportFile = ""


                                'the logic is the print to a temporary file and convert to PDDF
                                If g_objOptions.Export.Format <> ExportFormatSettings.vpxPDF Then
                                    'Use VS.NETcodePrint 6.0 properties
                                    .ExportFormat = g_objOptions.Export.Format
                                    ' For HTML and RTF the control writes g_ExportFile directly in
                                    ' the chosen format as pages are produced.
                                    .ExportFile = g_ExportFile
                                    .NavBar = NavBarSettings.nbNone
                                    ' Only the paged HTML format gets a navigation bar, at the top
                                    ' of each page; the other formats keep nbNone.
                                    If g_objOptions.Export.Format = ExportFormatSettings.vpxPagedDHMTL Then
                                        .NavBar = NavBarSettings.nbTop
                                        .set_ExportNavBar(0, "<p style=""background-color:#000099"";><font face=Wingdings size=2 color=#99CCFF><b> <a%s style=""color:#99CCFF"">çç</a> " & _
                                            "<a%s style=""color:#99CCFF"">ç</a> </b></font><font face=Tahoma size=2 color=#99CCFF>|<b>&nbsp;&nbsp;&nbsp;&nbsp;Page %d of %d&nbsp;&nbsp;&nbsp;&nbsp;</b>|</font>" & _
                                            "<font face=Wingdings size=2 color=#99CCFF><b> <a%s style=""color:#99CCFF"">è</a> <a%s style=""color:#99CCFF"">èè</a> </b></font></p>")
                                        ' The second bar reuses the first bar's markup with two
                                        ' line breaks placed in front of it.
                                        .set_ExportNavBar(1, "<br><br>" & .get_ExportNavBar(0))
                                    End If
                                End If

                                ' Export keeps pages in the control rather than sending them to a
                                ' printer, with the abort window showing progress.
                                .AbortWindow = True
                                .Preview = True

                            End With

                        Case enOutputType.otPrint


                            With g_vsPrinter
                                ' Printing turns off the control's own abort window; progress is
                                ' shown instead on the shrunken preview form below.
                                .AbortWindow = False
                                .AbortTextPage = "Now Printing Page %d"
                            End With

                            With m_fPreview

                                'get the size of the screen
                                ScreenBounds = Screen.PrimaryScreen.Bounds

                                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
                                ' The preview form is cut down to the size of its progress panel,
                                ' without a border, so during printing it acts as a progress box.
                                .Width = .pnlProgress.Size.Width
                                .Height = .pnlProgress.Size.Height

                                ' Centres the box. Example: a 1920 by 1080 screen and a 400 by 120
                                ' panel give Top (1080 - 120) / 2 = 480 and Left (1920 - 400) / 2
                                ' = 760.
                                .Top = CInt((ScreenBounds.Height - Me.m_fPreview.Height) / 2)
                                .Left = CInt((ScreenBounds.Width - Me.m_fPreview.Width) / 2)

                            End With

                        Case enOutputType.otPreview

                            'Set flag to preview - nothing actual printed unless told to
                            g_vsPrinter.Preview = True

                    End Select

                    'Enforce registration
                    Call (New Connect).ValidateRegistrations()
                    g_objTrace.LogTrace("Registration validated")

                    'set initial orientation for printing

                    If printingType = enPrintWhat.pwProjectDetails _
                    Or printingType = enPrintWhat.pwSolutionDetails Then

                        ' The two details tables use landscape. It is set before StartDoc so the
                        ' document's first page already has that orientation.
                        g_vsPrinter.Orientation = OrientationSettings.orLandscape
                    End If

                    '''''''''''''''''
                    ' ENTRY POINTS
                    '''''''''''''''''
                    g_CurrentProject = Nothing
                    ' Both are cleared so that the registration prompt after writing only reacts
                    ' to a project that one of the branches below actually set.
                    g_CurrentProjectItem = Nothing

                    g_objTrace.Context = "Start generating preview"
                    ' Opens the document that all the output routines write into; it is closed by
                    ' EndDoc, or by KillDoc then EndDoc when no output was generated.
                    g_vsPrinter.StartDoc()

                    ' Each branch checks its preconditions and shows the preview form only once it
                    ' knows there is something to write.
                    Select Case printingType
                        Case enPrintWhat.pwProjectDetails

                            ' With no active document the projects selected in Solution Explorer
                            ' are used instead.
                            If IsNothing(g_objDTE.ActiveDocument) Then
                                If IsNothing(g_objDTE.ActiveSolutionProjects) Then
                                    MsgBox("Unable to determine current project", MsgBoxStyle.Exclamation)
                                Else

                                    Dim projs As System.Array = g_objDTE.ActiveSolutionProjects

                                    If projs.Length = 0 Then
                                        MsgBox("Unable to determine current project", MsgBoxStyle.Exclamation)

                                    Else
                                        m_fPreview.Show()

                                        ' With several selected projects the user confirms first;
                                        ' answering No writes nothing, so the document is later
                                        ' killed and the preview closed.
                                        If projs.Length > 1 Then
                                            If MsgBox("There are " & projs.Length & " active projects. Do you want to process all the active projects?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                                                For Each Project In g_objDTE.ActiveSolutionProjects
                                                    OutputProjectDetails(Project)

                                                    If g_fCancelPrinting = True Then
                                                        Exit For
                                                    End If
                                                Next

                                            End If
                                        Else
                                            ' Indexing the array directly relies on late binding,
                                            ' which Option Strict Off allows.
                                            Project = projs(0)
                                            OutputProjectDetails(Project)

                                        End If


                                    End If
                                End If
                            Else
                                ' TypeOf is False for Nothing, so a document that is not part of a
                                ' project item is skipped without a message.
                                If TypeOf g_objDTE.ActiveDocument.ProjectItem Is EnvDTE.ProjectItem Then
                                    Try

                                        Project = g_objDTE.ActiveDocument.ProjectItem.ContainingProject

                                        m_fPreview.Show()

                                        OutputProjectDetails(g_objDTE.ActiveDocument.ProjectItem.ContainingProject)

                                    Catch ex As Exception
                                        ' Any failure while reading or writing the project is
                                        ' reported with the same language message, whatever its
                                        ' actual cause.
                                        MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)
                                    End Try
                                End If
                            End If

                        Case enPrintWhat.pwSolutionDetails
                            'We alert user if no current project is available

                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                If g_objDTE.Solution Is Nothing Then
                                    MsgBox("There is no solution available for processing", MsgBoxStyle.Exclamation)
                                Else
                                    ' Solution details writes one details table per project in the
                                    ' solution.
                                    m_fPreview.Show()
                                    OutputSolutionDetails()
                                End If
                            End If


                        Case enPrintWhat.pwCurrentSolution
                            'We alert user if no current project is available

                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                If g_objDTE.Solution Is Nothing Then
                                    MsgBox("There is no solution available for processing", MsgBoxStyle.Exclamation)
                                Else
                                    m_fPreview.Show()


                                    ' Writes every project of the open solution; the procedure
                                    ' index follows only when the options ask for it at the end of
                                    ' the solution.
                                    OutputProjects(g_objDTE.Solution.Projects)

                                    'output index (if required)
                                    If g_objOptions.General.PrintProcedureIndex = enPrintProcedureIndex.pxa_END_OF_SOLUTION Then
                                        OutputIndex()

                                    End If

                                End If
                            End If

                        Case enPrintWhat.pwCurrentSelection
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                If g_objDTE.ActiveDocument Is Nothing Then
                                    MsgBox("There is no active document in this solution to process", MsgBoxStyle.Exclamation)
                                Else
                                    Dim selection As TextSelection
                                    ' The document's Selection is late bound and assigned to a
                                    ' TextSelection.
                                    selection = g_objDTE.ActiveDocument.Selection

                                    If selection Is Nothing Then
                                        MsgBox("There is no selection in this document to process", MsgBoxStyle.Exclamation)
                                    Else

                                        m_fPreview.Show()

                                        Try
                                            g_CurrentProjectItem = g_objDTE.ActiveDocument.ProjectItem
                                            g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                            g_CurrentSolution = g_CurrentProject.DTE.Solution
                                            ' Source code mode is set before PrepareNewPage, so
                                            ' the first page is laid out for code.
                                            g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

                                            PrepareNewPage()

                                            ' Prints just the selected lines, numbered by their
                                            ' position in the file.
                                            OutputCurrentSelection(selection)

                                        Catch ex As Exception
                                            MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)
                                        End Try


                                    End If

                                End If
                            End If

                        ' The namespace, class, module and procedure branches follow one pattern:
                        ' set the current item, project and solution, switch to source code mode,
                        ' show the preview, start a page, then let the wrapper find the element
                        ' around the cursor.
                        Case enPrintWhat.pwCurrentNamespace
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)

                            Else
                                If g_objDTE.ActiveDocument Is Nothing Then
                                    MsgBox("There is no active document in this solution to process", MsgBoxStyle.Exclamation)
                                Else
                                    Dim selection As TextSelection

                                    selection = g_objDTE.ActiveDocument.Selection

                                    If selection Is Nothing Then
                                        MsgBox("There is no current Namespace at the current point to process", MsgBoxStyle.Exclamation)
                                    Else

                                        Try

                                            g_CurrentProjectItem = g_objDTE.ActiveDocument.ProjectItem
                                            g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                            g_CurrentSolution = g_CurrentProject.DTE.Solution

                                            'work out print settings
                                            g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

                                            m_fPreview.Show()

                                            PrepareNewPage()

                                            OutputCurrentNamespace(g_CurrentProjectItem, selection)

                                        Catch ex As Exception
                                            'VB is something else
                                            MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)
                                        End Try

                                    End If
                                End If
                            End If

                        Case enPrintWhat.pwCurrentClass
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                If g_objDTE.ActiveDocument Is Nothing Then
                                    MsgBox("There is no active document in this solution to process", MsgBoxStyle.Exclamation)
                                Else
                                    Dim selection As TextSelection
                                    selection = g_objDTE.ActiveDocument.Selection

                                    If selection Is Nothing Then
                                        MsgBox("There is no current class in this document to process", MsgBoxStyle.Exclamation)
                                    Else
                                        Try

                                            g_CurrentProjectItem = g_objDTE.ActiveDocument.ProjectItem
                                            g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                            g_CurrentSolution = g_CurrentProject.DTE.Solution

                                            'work out print settings
                                            g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

                                            m_fPreview.Show()


                                            PrepareNewPage()

                                            OutputCurrentClass(g_CurrentProjectItem, selection)


                                        Catch ex As Exception
                                            'VB is something else
                                            MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)
                                        End Try
                                    End If
                                End If
                            End If

                        Case enPrintWhat.pwCurrentModule
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                If g_objDTE.ActiveDocument Is Nothing Then
                                    MsgBox("There is no active document in this solution to process", MsgBoxStyle.Exclamation)
                                Else
                                    Dim selection As TextSelection
                                    selection = g_objDTE.ActiveDocument.Selection

                                    If selection Is Nothing Then
                                        MsgBox("There is no current Module in this document to process", MsgBoxStyle.Exclamation)
                                    Else
                                        Try

                                            g_CurrentProjectItem = g_objDTE.ActiveDocument.ProjectItem
                                            g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                            g_CurrentSolution = g_CurrentProject.DTE.Solution


                                            'work out print settings
                                            g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

                                            m_fPreview.Show()
                                            PrepareNewPage()

                                            OutputCurrentModule(g_CurrentProjectItem, selection)

                                        Catch ex As Exception
                                            'VB is something else
                                            MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)
                                        End Try
                                    End If
                                End If
                            End If

                        Case enPrintWhat.pwCurrentProcedure
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)

                            Else
                                If g_objDTE.ActiveDocument Is Nothing Then
                                    MsgBox("There is no active document in this solution to process", MsgBoxStyle.Exclamation)
                                Else
                                    Dim selection As TextSelection

                                    selection = g_objDTE.ActiveDocument.Selection

                                    If selection Is Nothing Then
                                        MsgBox("There is no current procedure at the current point in this document to process", MsgBoxStyle.Exclamation)
                                    Else
                                        Try


                                            g_CurrentProjectItem = g_objDTE.ActiveDocument.ProjectItem
                                            g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                            g_CurrentSolution = g_CurrentProject.DTE.Solution


                                            'work out print settings
                                            g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

                                            m_fPreview.Show()

                                            PrepareNewPage()

                                            OutputCurrentProcedure(g_CurrentProjectItem, selection)


                                        Catch ex As Exception
                                            'VB is something else
                                            MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)
                                        End Try
                                    End If
                                End If
                            End If

                        ' Uses the items selected in Solution Explorer. Entries whose ProjectItem
                        ' is not a project item, such as project or solution nodes, fail the
                        ' TypeOf test and are skipped.
                        Case enPrintWhat.pwSelectedProjectItems
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                Dim Selection As EnvDTE.SelectedItems
                                Dim CurrentSelectedItem As EnvDTE.SelectedItem
                                Selection = g_objDTE.SelectedItems

                                If Selection Is Nothing Then
                                    MsgBox("There are no selected Project Items to process", MsgBoxStyle.Exclamation)
                                Else

                                    'work out print settings
                                    g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

                                    m_fPreview.Show()

                                    For Each CurrentSelectedItem In Selection
                                        If TypeOf CurrentSelectedItem.ProjectItem Is EnvDTE.ProjectItem Then
                                            OutputProjectItem(CurrentSelectedItem.ProjectItem)
                                            ' A cancel raised while one item is being written
                                            ' stops the loop before the next selected item starts.
                                            If g_fCancelPrinting = True Then
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                            End If

                        Case enPrintWhat.pwCurrentProjectItem
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                If IsNothing(g_objDTE.ActiveDocument) Then
                                    MsgBox("Unable to determine current ProjectItem. Please open the ProjectItem and try again", MsgBoxStyle.Exclamation)
                                Else

                                    If TypeOf g_objDTE.ActiveDocument.ProjectItem Is EnvDTE.ProjectItem Then
                                        Try


                                            Dim pi As EnvDTE.ProjectItem
                                            pi = g_objDTE.ActiveDocument.ProjectItem

                                            m_fPreview.Show()

                                            ' Lets the preview form paint before the long run of
                                            ' output starts.
                                            DoEvents()
                                            OutputProjectItem(pi)

                                        Catch ex As Exception
                                            'VB is something else
                                            MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)
                                        End Try
                                    End If
                                End If
                            End If

                        Case enPrintWhat.pwSelectedProjects
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                If IsNothing(g_objDTE.ActiveSolutionProjects) Then
                                    MsgBox("There are no projects in this solution", MsgBoxStyle.Exclamation)
                                Else

                                    m_fPreview.Show()

                                    ' Each active project is written in turn with OutputProject.
                                    For Each Project In g_objDTE.ActiveSolutionProjects
                                        OutputProject(Project)
                                    Next
                                End If
                            End If
                        ' Prefers the first project selected in Solution Explorer and falls back
                        ' to the active document's project.
                        Case enPrintWhat.pwCurrentProject
                            Dim curProject As EnvDTE.Project = Nothing

                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else

                                'test for single project selected in solution explorer
                                Try
                                    ' An exception while reading the selected projects is
                                    ' swallowed, leaving curProject Nothing so the active document
                                    ' fallback is tried.
                                    Dim projs As System.Array = g_objDTE.ActiveSolutionProjects
                                    If projs.Length > 0 Then
                                        curProject = projs.GetValue(0)

                                    Else
                                        MsgBox("There seems to be no projects in this current solution.", MsgBoxStyle.Exclamation)
                                        ' An empty selection ends the run here; Finally resets the
                                        ' operation state.
                                        Exit Sub
                                    End If
                                Catch ex As Exception

                                End Try

                                If Not curProject Is Nothing Then
                                    m_fPreview.Show()

                                    OutputProject(curProject)

                                Else
                                    If IsNothing(g_objDTE.ActiveDocument) Then
                                        MsgBox("Unable to determine current Project. Please open an ProjectItem in the project and try again", MsgBoxStyle.Exclamation)
                                    Else

                                        If TypeOf g_objDTE.ActiveDocument.ProjectItem Is EnvDTE.ProjectItem Then
                                            Try


                                                Project = g_objDTE.ActiveDocument.ProjectItem.ContainingProject

                                                m_fPreview.Show()

                                                OutputProject(Project)

                                            Catch ex As Exception
                                                'VB is something else
                                                MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)
                                            End Try
                                        End If
                                    End If
                                End If

                            End If
                        ' Custom selection walks the tree nodes given by the caller, whose Tag
                        ' holds an automation object; NodesToPrint must be supplied for this
                        ' option, since a For Each over Nothing throws and lands in the outer
                        ' Catch.
                        Case enPrintWhat.pwCustomSelection

                            '--------------------------------------------------------------------------------
                            '  Handle Custom Selection Printing
                            '--------------------------------------------------------------------------------
                            If g_objDTE Is Nothing Then
                                MsgBox("VS.NETcodePrint is not yet initialised", MsgBoxStyle.Exclamation)
                            Else
                                'show the main form

                                Dim CurrentNode As TreeNode
                                Dim FirstLine As Integer = -1
                                Dim FirstLineOffset As Integer = -1
                                Dim Code As String = ""
                                Dim CurrentCodeelement As CodeElement = Nothing
                                Dim ParentElement As EnvDTE.CodeElement = Nothing
                                Dim SourceText As String = ""

                                m_fPreview.Show()

                                '1.76b - Clear projectItem variable
                                g_CurrentProjectItem = Nothing
                                ' The current item was just cleared, so the first function node
                                ' always differs from it and starts a new page with its heading.
                                For Each CurrentNode In NodesToPrint

                                    'check for full solution
                                    '----------------------------------
                                    If TypeOf CurrentNode.Tag Is EnvDTE.Solution Then
                                        ' A solution node writes all its projects, followed by the
                                        ' index when the option asks for it at the end of the
                                        ' solution.
                                        g_CurrentSolution = CurrentNode.Tag
                                        OutputProjects(g_CurrentSolution.Projects)

                                        'output index (if required)
                                        If g_objOptions.General.PrintProcedureIndex = enPrintProcedureIndex.pxa_END_OF_SOLUTION Then
                                            OutputIndex()

                                        End If

                                        'check for single project
                                        '----------------------------------
                                    ElseIf TypeOf CurrentNode.Tag Is EnvDTE.Project Then
                                        ' A project node sets the shared project and solution
                                        ' before writing it, so headings and language checks read
                                        ' the right project.
                                        g_CurrentProject = CurrentNode.Tag
                                        g_CurrentSolution = g_CurrentProject.DTE.Solution
                                        OutputProject(g_CurrentProject)

                                        'output index (if required)
                                        If g_objOptions.General.PrintProcedureIndex = enPrintProcedureIndex.pxa_END_OF_SOLUTION Then
                                            OutputIndex()

                                        End If
                                        '----------------------------------
                                    ElseIf TypeOf CurrentNode.Tag Is EnvDTE.ProjectItem And Not CurrentNode.ImageIndex = 9 Then
                                        Try
                                            g_CurrentProjectItem = CurrentNode.Tag
                                            g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                            g_CurrentSolution = g_CurrentProject.DTE.Solution

                                            OutputProjectItem(g_CurrentProjectItem)

                                            'output index (if required)
                                            If g_objOptions.General.PrintProcedureIndex = enPrintProcedureIndex.pxa_END_OF_SOLUTION Then
                                                OutputIndex()
                                            End If

                                        Catch ex As Exception
                                            'VB is something else
                                            MsgBox("VS.NETcodePrint only processes VB, C# and J# Projects", MsgBoxStyle.Exclamation)

                                        End Try
                                        '----------------------------------
                                    ElseIf TypeOf CurrentNode.Tag Is EnvDTE.CodeFunction Or TypeOf CurrentNode.Tag Is EnvDTE.CodeEnum Or _
                                    TypeOf CurrentNode.Tag Is EnvDTE.CodeInterface Or TypeOf CurrentNode.Tag Is EnvDTE.CodeProperty Then

                                        'check for a function and highlight the function in the module
                                        '-----------------------------------
                                        CurrentCodeelement = CurrentNode.Tag
                                        ' The parent node's tag is taken as the container of the
                                        ' function and bounds the search for comments above it.
                                        ParentElement = CurrentNode.Parent.Tag

                                        ' A new page and heading are started only when the
                                        ' function belongs to another file; consecutive functions
                                        ' from the same file share one heading.
                                        If Not g_CurrentProjectItem Is CurrentCodeelement.ProjectItem Then
                                            g_CurrentProjectItem = CurrentCodeelement.ProjectItem
                                            g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                            g_CurrentSolution = g_CurrentProject.DTE.Solution

                                            '1.0.90b
                                            PrepareNewPage()

                                            '1.6b - Apply the project formatting to project title
                                            SetFonts(enFONTS.FONT_PROJECT_INFORMATION, True, EnvDTE.vsCMElement.vsCMElementFunction)

                                            DrawPara("")
                                            DrawPara("Custom Selection Output: '" & ParentElement.FullName)

                                            m_fPreview.setProjectName = g_CurrentProject.Name
                                            m_fPreview.setProjectItemName = g_CurrentProjectItem.Name

                                            'use the member lines to extract non-selected lines (namely, comments lines between members)
                                            getProjectItemMembers(g_CurrentProjectItem)
                                        Else
                                            '1.90c2
                                            g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                            g_CurrentSolution = g_CurrentProject.DTE.Solution

                                        End If

                                        ' Check for preceeding comments lines (check current codeelment code start for new comments)
                                        SourceText = GetFunctionComments(ParentElement, CurrentCodeelement)
                                        ' GetFunctionComments joins lines with vbCr, so splitting
                                        ' on Cr gives them back in file order. An empty result
                                        ' still gives one empty element.
                                        Dim CommentLines() As String = SourceText.Split(ControlChars.Cr)

                                        'Adjust g_LineNumber if line numbers reset after each project item scope
                                        If g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROJECT_ITEM _
                                       Or g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER__NEVER Then
                                            g_LineNumber = CurrentCodeelement.StartPoint.Line - CommentLines.Length

                                        End If

                                        ' The three languages are chosen by project type; other
                                        ' project kinds print none of these comment lines.
                                        For i As Integer = 0 To CommentLines.Length - 1
                                            '    'if project is vb
                                            '1.90c2b - Usse correct tab size
                                            If isVBProject(g_CurrentProject) = True Then
                                                Code = ReplaceTabsWithSpaces(CommentLines(i), g_objOptions.BasicTabSize, enSupportedLanguages.NONE)
                                                Dim bIsContinuation As Boolean

                                                ' The continuation flag is declared inside each
                                                ' pass, so every comment line starts with no
                                                ' continuation carried over.
                                                OutputBasicStatement(g_LineNumber, Code, _
                                                CurrentCodeelement.Kind, Code, bIsContinuation, False, False)

                                            ElseIf isCSharpProject(g_CurrentProject) = True Then

                                                Code = ReplaceTabsWithSpaces(CommentLines(i), g_objOptions.CSharpTabSize, enSupportedLanguages.NONE)
                                                Dim bBlockCommentActive As Boolean
                                                Dim bIsContinuation As Boolean

                                                OutputSharpStatement(enSupportedLanguages.CSHARP, g_LineNumber, Code, _
                                                CurrentCodeelement.Kind, Code, bIsContinuation, bBlockCommentActive, False, False)

                                            ElseIf isJSharpProject(g_CurrentProject) = True Then

                                                Code = ReplaceTabsWithSpaces(CommentLines(i), g_objOptions.JSharpTabSize, enSupportedLanguages.NONE)
                                                Dim bBlockCommentActive As Boolean
                                                Dim bIsContinuation As Boolean

                                                OutputSharpStatement(enSupportedLanguages.JSHARP, g_LineNumber, Code, _
                                                CurrentCodeelement.Kind, Code, bIsContinuation, bBlockCommentActive, False, False)

                                            End If
                                        Next
                                        'draw the highlighted function
                                        '-------------------------------------
                                        FirstLine = CurrentCodeelement.StartPoint.Line
                                        ' The third argument of True goes only with this
                                        ' single-function branch; the container branches below
                                        ' pass False.
                                        OutputCodeElement(CurrentCodeelement, FirstLine, True)
                                        '-------------------------------------


                                        ' do the treeview element
                                    ElseIf CurrentNode.ImageIndex = 9 Then
                                        'appears that if any element is selected of the treeview it will return projects and draw whole project items
                                        Dim LastLine As Integer

                                        ' A project item node prints the item's declaration lines;
                                        ' any other node with this image is treated as a class or
                                        ' module.
                                        If TypeOf CurrentNode.Tag Is EnvDTE.ProjectItem Then
                                            g_CurrentProjectItem = CurrentNode.Tag
                                            '1.90c4
                                            PrepareNewPage()

                                            '1.6b - Apply the project formatting to project title
                                            SetFonts(enFONTS.FONT_PROJECT_INFORMATION, True, EnvDTE.vsCMElement.vsCMElementFunction)

                                            DrawPara("")
                                            DrawPara("Custom Selection Output: '" & g_CurrentProjectItem.Name)
                                            ' Runs smart formatting on the item before its lines
                                            ' are read.
                                            SmartFormat(g_CurrentProjectItem)

                                            ' Get the CodeElements of a namespace.
                                            Dim CurrentModuleElements As CodeElements
                                            CurrentModuleElements = g_CurrentProjectItem.FileCodeModel.CodeElements

                                            'use the member lines to extract non-selected lines (namely, comments lines between members)
                                            getProjectItemMembers(g_CurrentProjectItem)
                                            ' Supplies the line range of the item's declarations,
                                            ' which the range check below tests before reading
                                            ' text.
                                            getProjectItemDeclarationLines(g_CurrentProjectItem, FirstLine, LastLine)
                                        Else
                                            'treat other treeview selected objects other than project items as classes or modules
                                            CurrentCodeelement = CurrentNode.Tag
                                            g_CurrentProjectItem = CurrentCodeelement.ProjectItem
                                            '1.90c4
                                            PrepareNewPage()

                                            '1.6b - Apply the project formatting to project title
                                            SetFonts(enFONTS.FONT_PROJECT_INFORMATION, True, EnvDTE.vsCMElement.vsCMElementFunction)

                                            DrawPara("")
                                            DrawPara("Custom Selection Output: '" & CurrentCodeelement.Name)

                                            'use the member lines to extract non-selected lines (namely, comments lines between members)
                                            getProjectItemMembers(g_CurrentProjectItem)
                                            ' The same range, taken from the class or module
                                            ' element instead of the whole item.
                                            getClassModuleDeclarationLines(CurrentCodeelement, FirstLine, LastLine)

                                        End If

                                        g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                        g_CurrentSolution = g_CurrentProject.DTE.Solution

                                        m_fPreview.setProjectName = g_CurrentProject.Name
                                        m_fPreview.setProjectItemName = g_CurrentProjectItem.Name

                                        ' Text is read only when the range spans more than one
                                        ' line.
                                        If LastLine > FirstLine Then
                                            Dim docCode As TextDocument = g_CurrentProjectItem.Document.Object("")
                                            ' Smart formats the whole document in the editor
                                            ' before reading, so the lines read are the formatted
                                            ' text rather than the text as typed.
                                            docCode.StartPoint.CreateEditPoint.SmartFormat(docCode.EndPoint.CreateEditPoint)
                                            SourceText = getLines(docCode.StartPoint.CreateEditPoint, FirstLine, LastLine)

                                            '1.71b - Strip \r\n -> \r
                                            SourceText = SourceText.Replace(vbCrLf, vbCr)
                                            ' After the CrLf to Cr replacement a single split on
                                            ' Cr gives one string per source line.
                                            Dim SourceLines() As String = SourceText.Split(ControlChars.Cr)
                                            DrawPara(" ")

                                            '1.92b
                                            'Adjust g_LineNumber if line numbers reset after each project item scope
                                            If g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PROJECT_ITEM _
                                            Or g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER__NEVER Then
                                                ' As in the function branch, numbering follows the
                                                ' file for the two reset modes; otherwise the
                                                ' running count continues.
                                                g_LineNumber = FirstLine

                                            End If

                                            For i As Integer = 0 To SourceLines.Length - 1


                                                '1.90c2b
                                                If isVBProject(g_CurrentProject) = True Then
                                                    Code = ReplaceTabsWithSpaces(SourceLines(i), g_objOptions.BasicTabSize, enSupportedLanguages.NONE)
                                                    Dim bIsContinuation As Boolean
                                                    ' Lines are written as element kind Other, so they
                                                    ' are laid out as plain lines outside any member.
                                                    OutputBasicStatement(g_LineNumber, Code, _
                                                    EnvDTE.vsCMElement.vsCMElementOther, Code, bIsContinuation, False, False)


                                                ElseIf isCSharpProject(g_CurrentProject) = True Then
                                                    Code = ReplaceTabsWithSpaces(SourceLines(i), g_objOptions.CSharpTabSize, enSupportedLanguages.NONE)
                                                    Dim bBlockCommentActive As Boolean
                                                    Dim bIsContinuation As Boolean

                                                    OutputSharpStatement(enSupportedLanguages.CSHARP, g_LineNumber, Code, _
                                                    EnvDTE.vsCMElement.vsCMElementOther, Code, bIsContinuation, bBlockCommentActive, False, False)

                                                ElseIf isJSharpProject(g_CurrentProject) = True Then
                                                    Code = ReplaceTabsWithSpaces(SourceLines(i), g_objOptions.JSharpTabSize, enSupportedLanguages.NONE)
                                                    Dim bBlockCommentActive As Boolean
                                                    Dim bIsContinuation As Boolean

                                                    OutputSharpStatement(enSupportedLanguages.JSHARP, g_LineNumber, Code, _
                                                    EnvDTE.vsCMElement.vsCMElementOther, Code, bIsContinuation, bBlockCommentActive, False, False)


                                                End If
                                            Next
                                        End If


                                    Else

                                        ' Any other tag is cast to a code element; a node whose
                                        ' tag cannot be cast throws and is reported by the outer
                                        ' Catch.
                                        CurrentCodeelement = CurrentNode.Tag

                                        'check for container type members ie. namespaces, modules, classes
                                        If CurrentCodeelement.Kind = EnvDTE.vsCMElement.vsCMElementNamespace _
                                        Or CurrentCodeelement.Kind = EnvDTE.vsCMElement.vsCMElementModule _
                                        Or CurrentCodeelement.Kind = EnvDTE.vsCMElement.vsCMElementClass Then

                                            'unstack all the printed preceeding connections
                                            g_objDrawConnections.UnstackAll()

                                            CurrentCodeelement = CurrentNode.Tag

                                            Select Case CurrentCodeelement.Kind
                                                '----------------------------------------------------------------------------------------------
                                                'Case where Parent = Class or Module
                                                '----------------------------------------------------------------------------------------------
                                                Case EnvDTE.vsCMElement.vsCMElementClass, EnvDTE.vsCMElement.vsCMElementModule
                                                    g_CurrentProjectItem = CurrentCodeelement.ProjectItem
                                                    g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                                    g_CurrentSolution = g_CurrentProject.DTE.Solution

                                                    '1.91b
                                                    Dim mMemberCodeElement As CodeElementMember
                                                    Dim mMemberCodeElementLineCount As Integer = 0
                                                    FirstLineOffset = 0

                                                    ' Loaded before the cache lookup below, which
                                                    ' expects the element's full name to have been added
                                                    ' by this call.
                                                    getProjectItemMembers(g_CurrentProjectItem)


                                                    '1.94c
                                                    SmartFormat(CurrentCodeelement)

                                                    mMemberCodeElement = m_MembersCache(CurrentCodeelement.FullName)
                                                    mMemberCodeElementLineCount = mMemberCodeElement.EndPoint.Line - mMemberCodeElement.StartPoint.Line

                                                    m_fPreview.StartProgress(enProgressMeter.pmPROJECT_ITEM, mMemberCodeElementLineCount, g_CurrentProjectItem.Name)

                                                    '1.90c2
                                                    getProjectItemMembers(g_CurrentProjectItem)
                                                    ' FirstLineOffset is 0 here, so the third argument
                                                    ' is False.
                                                    OutputCodeElement(CurrentCodeelement, FirstLine, FirstLineOffset <> 0)

                                                    m_fPreview.EndProgress(enProgressMeter.pmPROJECT_ITEM)

                                                    '----------------------------------------------------------------------------------------------
                                                    'Case where Parent = Namespace
                                                    '----------------------------------------------------------------------------------------------
                                                Case EnvDTE.vsCMElement.vsCMElementNamespace

                                                    g_CurrentProjectItem = CurrentCodeelement.ProjectItem
                                                    g_CurrentProject = g_CurrentProjectItem.ContainingProject
                                                    g_CurrentSolution = g_CurrentProject.DTE.Solution

                                                    '1.93c5
                                                    Dim mCodeElement As CodeElementMember
                                                    Dim mCodeElementLineCount As Integer = 0
                                                    FirstLineOffset = 0

                                                    getProjectItemMembers(g_CurrentProjectItem)

                                                    '1.94c
                                                    SmartFormat(CurrentCodeelement)

                                                    mCodeElement = m_MembersCache(CurrentCodeelement.FullName)
                                                    mCodeElementLineCount = mCodeElement.EndPoint.Line - mCodeElement.StartPoint.Line

                                                    'For debugging comment out next line
                                                    m_fPreview.StartProgress(enProgressMeter.pmPROJECT_ITEM, mCodeElementLineCount, g_CurrentProjectItem.Name)

                                                    OutputCodeElement(CurrentCodeelement, FirstLine, FirstLineOffset <> 0)

                                                    m_fPreview.EndProgress(enProgressMeter.pmPROJECT_ITEM)
                                                    '----------------------------------------------------------------------------------------------


                                            End Select
                                        End If
                                    End If
                                Next
                            End If
                    End Select

                    'spit out what is left in the comments buffer
                    FlushBufferedComments()

                    Cursor.Current = Cursors.Default

                    'Ask for registration codes if not registered

                    If Not g_CurrentProject Is Nothing Then
                        If isVBProject(g_CurrentProject) = True Then
                            If g_RegisteredLanguages.Basic = False Then
                                Dim fRegisterNag As frmRegisterNag
                                fRegisterNag = New frmRegisterNag
                                fRegisterNag.ShowDialog()
                            End If
                        ElseIf isCSharpProject(g_CurrentProject) = True Then
                            If g_RegisteredLanguages.CSharp = False Then
                                Dim fRegisterNag As frmRegisterNag
                                fRegisterNag = New frmRegisterNag
                                fRegisterNag.ShowDialog()
                            End If
                        ElseIf isASPProject(g_CurrentProject) = True Then
                            If g_RegisteredLanguages.ASP = False Then
                                Dim fRegisterNag As frmRegisterNag
                                fRegisterNag = New frmRegisterNag
                                fRegisterNag.ShowDialog()
                            End If
                        ElseIf isJSharpProject(g_CurrentProject) = True Then
                            If g_RegisteredLanguages.JSharp = False Then
                                Dim fRegisterNag As frmRegisterNag
                                fRegisterNag = New frmRegisterNag
                                fRegisterNag.ShowDialog()
                            End If
                        End If
                    End If

                    ' With no output at all, the Else branch discards the print job instead of
                    ' finishing it.
                    If g_SomeOutputGenerated Then

                        'If Output was generated, do the final tasks such as writing the table of contents, coversheet and endDoc
                        Dim initialPageCount As Integer = -1


                        ' The table of contents is added only for a run that was not cancelled,
                        ' and only for the solution, project and project item choices.
                        If Not g_fCancelPrinting Then
                            If g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSolution _
                            Or g_objOptions.General.PrintWhat = enPrintWhat.pwSelectedProjects _
                            Or g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProject _
                            Or g_objOptions.General.PrintWhat = enPrintWhat.pwSelectedProjectItems _
                            Or g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProjectItem Then
                                If g_objOptions.General.PrintTOC Then
                                    OutputTOC(LastPageNumber, FirstPageNumber)

                                End If

                            End If
                        End If

                        ' The preview's cancel button becomes a close button once writing has
                        ' ended.
                        With m_fPreview.cmdClose
                            .Text = "&Close"
                        End With

                        'close the preview
                        If g_ClosePreview = True Then
                            m_fPreview.Close()
                        End If

                        'Output the coversheet
                        If g_objOptions.General.CoverSheetFileName <> "" Then
                            ' The cover sheet is written last, after the contents, and is moved
                            ' into place after EndDoc.
                            OutputCoverSheet(CoverSheetLastPage, CoverSheetFirstPage)
                        End If

                        ' The document must be ended before its pages can be moved, saved or
                        ' printed.
                        g_vsPrinter.EndDoc()

                        'move the support pages to the end and the TOC back one page
                        '20/08/2006 note - the MovePages call below seems to treat the to and from page location as page numbers and not indexes
                        If LastPageNumber <> -1 Then
                            If FirstPageNumber >= 0 Then
                                g_vsPrinter.MovePages(LastPageNumber, FirstPageNumber, True)
                            End If
                        End If

                        'move the coversheet to below the support pages
                        If CoverSheetLastPage <> -1 Then
                            If CoverSheetFirstPage >= 0 Then
                                ' This move runs after the TOC move, so it works on the page order
                                ' that move leaves behind.
                                g_vsPrinter.MovePages(CoverSheetLastPage, CoverSheetFirstPage, True)
                            End If
                        End If


                        ' PDF is made only when an export file was chosen, PDF is the format and
                        ' at least one page exists.
                        If Not g_ExportFile = "" And g_objOptions.Export.Format = ExportFormatSettings.vpxPDF And g_vsPrinter.PageCount > 0 Then

                            Dim psName As String = ""
                            Try

                                g_vsPrinter.EndDoc()

                                'convert to PDF - requires the saved version of the postscript file or a bug in the object returns garbled output
                                'get a temp filename
                                psName = System.IO.Path.GetTempFileName
                                ' GetTempFileName creates an empty file and returns its name;
                                ' SaveDoc writes the document into it for ConvertFile, and it is
                                ' deleted once the conversion is over.
                                g_vsPrinter.SaveDoc(psName)


                                ' The PDF converter on the preview form converts the saved file
                                ' into the chosen export file.
                                m_fPreview.vsPDF.ConvertFile(psName, g_ExportFile)


                            Catch ex As Exception
                                ' On failure the export file name is cleared, so the step that
                                ' opens the exported file is skipped.
                                MsgBox("Failure to convert output to PDF. " & vbCr & "Error = '" & ex.ToString & "'." & vbCr & vbCr & " File name = ' " & g_ExportFile & "'" & vbCr & vbCr & "Please make sure that the file is not currently open.", MsgBoxStyle.Critical)
                                g_ExportFile = ""

                            Finally
                                ' psName is still empty if GetTempFileName was not reached, so no
                                ' delete is tried.
                                If psName <> "" Then System.IO.File.Delete(psName)
                            End Try

                        End If

                        'view the exported file
                        If Not Trim(g_ExportFile) = "" And g_objOptions.Export.ViewExportedFile Then
                            ' Opens the exported file with its associated program, then closes the
                            ' preview.
                            ViewExportedFile(g_ExportFile)
                            m_fPreview.Close()

                        End If

                        'Print the file
                        '--------------------
                        If g_CurrentOperation = enOperations.PRINT_OPERATION Then
                            '27/08/2006 changed from 	Dim StartPage = 1
                            '17/07/2017 added a check on the VS.NETcodePrint registration status for the current project type and not print if expired
                            Dim StartPage As Integer = 1
                            Dim Flags As Integer = 1
                            Dim EndPage As Integer = 1
                            Dim fForceActive As Boolean = False

                            With g_vsPrinter
                                ' A registered language gets a plain PrintDoc; the control is
                                ' hidden during the call and shown again after it.
                                If isVBProject(g_CurrentProject) And g_RegisteredLanguages.Basic Then
                                    .Visible = False
                                    g_vsPrinter.PrintDoc()
                                    .Visible = True

                                ElseIf isCSharpProject(g_CurrentProject) And g_RegisteredLanguages.CSharp Then
                                    .Visible = False
                                    g_vsPrinter.PrintDoc()
                                    .Visible = True

                                ElseIf isJSharpProject(g_CurrentProject) And g_RegisteredLanguages.JSharp Then
                                    .Visible = False
                                    g_vsPrinter.PrintDoc()
                                    .Visible = True

                                ElseIf isASPProject(g_CurrentProject) And g_RegisteredLanguages.ASP Then
                                    .Visible = False
                                    g_vsPrinter.PrintDoc()
                                    .Visible = True

                                Else
                                    '1.80b - show dialog for non code projects
                                    Flags = 3
                                    .Visible = False
                                    ' Every other case, including projects of no listed language,
                                    ' prints with Flags 3, which the existing note ties to showing
                                    ' a dialog.
                                    .PrintDoc(False, 1, Flags)
                                    .Visible = True
                                End If

                            End With
                        End If

                        'If NOT PREVIEWING
                        If g_CurrentOperation <> enOperations.PREVIEW_OPERATION Then
                            ' Runs other than preview close and dispose the form; a preview run
                            ' leaves it open for the user to browse the pages.
                            g_objTrace.LogTrace("Current operation was not Preview. Closjng preview")


                            'We close the preview if nowhere has been touched, to return the workspace to original state.
                            With m_fPreview.cmdClose
                                .Text = "&Close"
                            End With

                            'All progress gone
                            m_fPreview.pnlIndexProgress.Visible = False
                            m_fPreview.pnlProgress.Visible = False

                            m_fPreview.Close()
                            m_fPreview.Dispose()
                            m_fPreview = Nothing

                        End If

                    Else
                        'g_SomeOutputGenerated = 0 then kill the job
                        g_vsPrinter.KillDoc()
                        ' KillDoc discards the empty job and EndDoc then closes the document that
                        ' StartDoc opened.
                        g_vsPrinter.EndDoc()
                    End If


                    'close the preview
                    If g_ClosePreview = True Then
                        ' The preview form may already have been disposed and cleared above, so it
                        ' is checked for Nothing first.
                        If Not m_fPreview Is Nothing Then
                            m_fPreview.Close()
                        End If
                    End If


                End If
            End If

            ' Leaves through Finally, like every other exit from this method.
            Exit Sub
        Catch ex As Exception
            ' Errors are shown to the user, not rethrown, so callers never see an exception from
            ' this method.
            ShowError(ex, ErrorContext)
        Finally

            ' With no output, the preview form created for this run is closed and disposed, which
            ' covers runs that stopped at a dialog or check.
            If g_SomeOutputGenerated = False Then
                g_objTrace.LogTrace("No output was generated. Closjng preview")

                If Not m_fPreview Is Nothing Then
                    With m_fPreview.cmdClose
                        .Text = "&Close"
                    End With

                    m_fPreview.Close()
                    m_fPreview.Dispose()
                    m_fPreview = Nothing
                End If
            End If

            'to ensure that all print progress bar components are invisible
            If Not m_fPreview Is Nothing Then
                ' Hides both progress panels on any preview form still open.
                m_fPreview.pnlIndexProgress.Visible = False
                m_fPreview.pnlProgress.Visible = False
            End If


            'All progress gone
            If OutputType = enOutputType.otPrint Then
                ' A print run never keeps the preview form once it has ended.
                g_objTrace.LogTrace("Action was to print so closjng preview")

                If Not m_fPreview Is Nothing Then
                    With m_fPreview.cmdClose
                        .Text = "&Close"
                    End With

                    m_fPreview.Close()
                    m_fPreview.Dispose()
                    m_fPreview = Nothing
                End If
            End If

            Cursor.Current = Cursors.Default

            ' Outlines from this run are dropped so the next run starts without them.
            m_Outlines = Nothing

            '***Very important***
            'Set file to "" otherwise a nasty loop boondydoggle begins
            g_ExportFile = ""

            'Reset fCancel module level variable
            g_fCancelPrinting = False
            g_CurrentPrintingMode = enPrinting.PRINTING_NOTHING
            ' Resetting the operation is what lets the next call get past the re-entry guard at
            ' the top.
            g_CurrentOperation = enOperations.NO_OPERATION


        End Try


    End Sub

    ''' <summary>
    ''' Prints the selected lines of the active document (the cursor's line when nothing is
    ''' selected) through the statement writer of the project's language.
    ''' </summary>
    Private Sub OutputCurrentSelection(ByVal Selection As TextSelection)
        Dim FirstLine As Integer
        Dim LastLine As Integer
        Dim Code As String
        Dim bIsContinuation As Boolean
        Dim bBlockCommentActive As Boolean

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OutputCurrentSelection", "")

            FirstLine = Selection.TopPoint.Line
            LastLine = Selection.BottomPoint.Line
            ' A selection of whole lines ends at the start of the line after them.
            If LastLine > FirstLine And Selection.BottomPoint.LineCharOffset = 1 Then LastLine -= 1

            ' Outlines are cleared so the statement writers work without outline data for a bare
            ' selection.
            m_Outlines = Nothing
            m_CurrentOutline = Nothing
            Dim StartPoint As EditPoint = Selection.TopPoint.CreateEditPoint
            ' Numbering starts at the selection's first line in the file, not at 1.
            g_LineNumber = FirstLine

            For intLine As Integer = FirstLine To LastLine
                If g_fCancelPrinting Then Exit For
                ' Reads one line at a time from the edit point; tab expansion is called with size
                ' 0 before normalising.
                Code = NormaliseSourceCode(ReplaceTabsWithSpaces(getLines(StartPoint, intLine, intLine + 1), 0, enSupportedLanguages.NONE))
                If isVBProject(g_CurrentProject) Then
                    OutputBasicStatement(intLine, Code, vsCMElement.vsCMElementOther, Code, bIsContinuation, False, False)
                ElseIf isCSharpProject(g_CurrentProject) Then
                    OutputSharpStatement(enSupportedLanguages.CSHARP, intLine, Code, vsCMElement.vsCMElementOther, Code, bIsContinuation, bBlockCommentActive, False, False)
                ElseIf isJSharpProject(g_CurrentProject) Then
                    OutputSharpStatement(enSupportedLanguages.JSHARP, intLine, Code, vsCMElement.vsCMElementOther, Code, bIsContinuation, bBlockCommentActive, False, False)
                End If
            Next

        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The four wrappers differ only in the message shown when nothing is found and in the element
    ''' kinds searched for.
    ''' </summary>
    Private Sub OutputCurrentNamespace(ByVal ProjectItem As ProjectItem, ByVal Selection As TextSelection)
        OutputCurrentCodeElement(ProjectItem, Selection, "There is no current Namespace at the current point to process", vsCMElement.vsCMElementNamespace)
    End Sub

    Private Sub OutputCurrentClass(ByVal ProjectItem As ProjectItem, ByVal Selection As TextSelection)
        OutputCurrentCodeElement(ProjectItem, Selection, "There is no current class in this document to process", vsCMElement.vsCMElementClass)
    End Sub

    Private Sub OutputCurrentModule(ByVal ProjectItem As ProjectItem, ByVal Selection As TextSelection)
        OutputCurrentCodeElement(ProjectItem, Selection, "There is no current Module in this document to process", vsCMElement.vsCMElementModule)
    End Sub

    Private Sub OutputCurrentProcedure(ByVal ProjectItem As ProjectItem, ByVal Selection As TextSelection)
        ' The procedure wrapper accepts properties as well as functions.
        OutputCurrentCodeElement(ProjectItem, Selection, "There is no current procedure at the current point in this document to process", vsCMElement.vsCMElementFunction, vsCMElement.vsCMElementProperty)
    End Sub

    ''' <summary>
    ''' Prints the innermost code element of the given kinds that holds the cursor, line by line as
    ''' a whole project item is printed.
    ''' </summary>
    Private Sub OutputCurrentCodeElement(ByVal ProjectItem As ProjectItem, ByVal Selection As TextSelection, ByVal NotFoundMessage As String, ByVal ParamArray Kinds() As vsCMElement)
        Dim CurrentCodeElement As CodeElement = Nothing
        Dim FirstLine As Integer = -1

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OutputCurrentCodeElement", ProjectItem.Name)

            ' Items without a code model leave the element Nothing, which produces the not-found
            ' message.
            If hasFileCodeModel(ProjectItem) Then
                ' The search uses the line of the active point, where the cursor sits in the
                ' selection.
                CurrentCodeElement = getCodeElementAtLine(ProjectItem.FileCodeModel.CodeElements, Selection.ActivePoint.Line, Kinds)
            End If
            If CurrentCodeElement Is Nothing Then
                MsgBox(NotFoundMessage, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Outlines of the document are loaded before writing, unlike the bare selection, which
            ' clears them.
            m_Outlines = getOutlines(ProjectItem.Document)
            getProjectItemMembers(ProjectItem)
            SmartFormat(CurrentCodeElement)

            m_fPreview.setProjectName = g_CurrentProject.Name
            ' The progress meter is sized by the element's line span.
            m_fPreview.StartProgress(enProgressMeter.pmPROJECT_ITEM, CurrentCodeElement.EndPoint.Line - CurrentCodeElement.StartPoint.Line, ProjectItem.Name)
            ' Numbers follow the file, as when the whole item is printed.
            g_LineNumber = CurrentCodeElement.StartPoint.Line
            ' FirstLine is -1 here, since no earlier line has been written for this element.
            OutputCodeElement(CurrentCodeElement, FirstLine)
            m_fPreview.EndProgress(enProgressMeter.pmPROJECT_ITEM)

            ' Connections stacked while writing this element are cleared afterwards.
            g_objDrawConnections.UnstackAll()

        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    Private Function getCodeElementAtLine(ByVal CodeElements As CodeElements, ByVal Line As Integer, ByVal Kinds() As vsCMElement) As CodeElement
        Dim ce As CodeElement
        Dim Found As CodeElement = Nothing

        For Each ce In CodeElements
            If ce.StartPoint.Line <= Line And ce.EndPoint.Line >= Line Then
                ' A match is recorded even if its children are searched next; a deeper match found
                ' there replaces it.
                If Array.IndexOf(Kinds, ce.Kind) >= 0 Then Found = ce
                ' Only namespaces and types are searched inside; the bodies of functions and
                ' properties are not descended into.
                If ce.Kind = vsCMElement.vsCMElementNamespace Or ce.IsCodeType Then
                    ' Members is reached through late binding on Object, because CodeElement
                    ' itself has no Members property.
                    Dim Inner As CodeElement = getCodeElementAtLine(CType(ce, Object).Members, Line, Kinds)
                    If Not Inner Is Nothing Then Found = Inner
                End If
            End If
        Next
        ' Nothing when no element of the given kinds spans the line.
        Return Found
    End Function

    ''' <summary>
    ''' Prints a table of the project's items with the members of each.
    ''' </summary>
    Private Sub OutputProjectDetails(ByVal Project As EnvDTE.Project)
        ' Each call builds its own grid, so every project gets a separate table.
        Dim Grid As New clsGrid

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OutputProjectDetails", Project.Name)

            ' Sets the shared project, solution and mode that PrepareNewPage and the fonts rely
            ' on.
            g_CurrentProject = Project
            g_CurrentSolution = Project.DTE.Solution
            g_CurrentPrintingMode = enPrinting.PRINTING_SOURCE_CODE

            PrepareNewPage()
            SetFonts(enFONTS.FONT_PROJECT_INFORMATION, True, vsCMElement.vsCMElementFunction)
            DrawPara("Project Details: " & Project.Name)
            DrawPara(Project.FullName)
            DrawPara("")

            Grid.Initialise(g_vsPrinter)
            Grid.SetColumns("3", "4", "2", "1", "1")
            Grid.SetHeader("Project Item", "Member", "Kind", "Start Line", "End Line")
            ' Rows are gathered from all nested items before the grid is printed in one pass.
            AddProjectItemDetails(Grid, Project.ProjectItems)
            Grid.PrintGrid(enFONTS.FONT_TEXT)

        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Recurses into nested items such as folders, adding one row per member of each item that has
    ''' a code model.
    ''' </summary>
    Private Sub AddProjectItemDetails(ByVal Grid As clsGrid, ByVal ProjectItems As ProjectItems)
        Dim pi As ProjectItem
        Dim Member As CodeElementMember

        For Each pi In ProjectItems
            If hasFileCodeModel(pi) Then
                ' m_Members is reloaded for each item, so its rows must be added before the next
                ' call replaces them.
                getProjectItemMembers(pi)
                For Each Member In m_Members.Values
                    ' Kind.ToString gives names such as vsCMElementFunction; After is given the
                    ' vsCMElement prefix to trim from the kind column.
                    Grid.AddColumns(pi.Name, Member.Path, After(Member.Kind.ToString, "vsCMElement"), Member.StartPoint.Line, Member.EndLine)
                Next
            Else
                ' Items with no code model still get a row holding only their name.
                Grid.AddColumns(pi.Name, "", "", "", "")
            End If
            If Not pi.ProjectItems Is Nothing Then AddProjectItemDetails(Grid, pi.ProjectItems)
        Next
    End Sub

    ''' <summary>
    ''' One details table per project in the solution; a cancel stops it before the next project.
    ''' </summary>
    Private Sub OutputSolutionDetails()
        Dim Project As EnvDTE.Project

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OutputSolutionDetails", "")

            For Each Project In g_objDTE.Solution.Projects
                OutputProjectDetails(Project)
                If g_fCancelPrinting Then Exit For
            Next

        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the comment and attribute lines just above the element, joined by vbCr. It stops
    ''' at the container's first line, a blank line or a line of code.
    ''' </summary>
    Private Function GetFunctionComments(ByVal ParentElement As CodeElement, ByVal CurrentElement As CodeElement) As String
        Dim Comments As String = ""
        Dim Code As String
        Dim StartPoint As EditPoint

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "GetFunctionComments", CurrentElement.FullName)

            ' The edit point is only a way into the document's text; getLines reads each line by
            ' its number.
            StartPoint = CurrentElement.StartPoint.CreateEditPoint
            For Line As Integer = CurrentElement.StartPoint.Line - 1 To ParentElement.StartPoint.Line + 1 Step -1
                Code = getLines(StartPoint, Line, Line + 1).Replace(vbCr, "").Replace(vbLf, "")
                ' Comment markers of both language families count, and so do attribute lines
                ' starting with < or [; a blank line trims to empty and also ends the walk.
                If Not (StartsWith(Trim(Code), "'") Or StartsWith(Trim(Code), "//") Or StartsWith(Trim(Code), "/*") _
                    Or StartsWith(Trim(Code), "*") Or StartsWith(Trim(Code), "<") Or StartsWith(Trim(Code), "[")) Then Exit For
                ' Each new line goes in front, so the result reads in file order.
                Comments = Code & IIf(Comments = "", "", vbCr & Comments)
            Next

        Catch ex As Exception
            ShowError(ex, "")
        End Try

        ' Returns the empty string when there are no comment lines above the element or the read
        ' fails.
        Return Comments
    End Function

    Private Sub ViewExportedFile(ByVal FileName As String)
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "ViewExportedFile", FileName)
            ' Opens the file with the program associated with its extension; a failure is shown to
            ' the user, not thrown.
            System.Diagnostics.Process.Start(FileName)
        Catch ex As Exception
            ShowError(ex, FileName)
        End Try
    End Sub
	
#End Region
	
End Class
