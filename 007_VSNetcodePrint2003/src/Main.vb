Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports EnvDTE

''' <summary>
''' The add-in's globals, enums, records and shared helpers.
''' </summary>
Module Main
    ''' <summary>
    ''' Passed to g_objTrace.SetContext so that traces and error messages raised from this module
    ''' name it; ShowError adds the trace's current context to each message.
    ''' </summary>
    Private Const COMPONENT_NAME As String = "Main"

#Region "Enums"
    Friend Enum enSupportedLanguages
        NONE
        BASIC
        CSHARP
        JSHARP
    End Enum

    ''' <summary>
    ''' Each TokenEntry carries one of these kinds. OutputBasicStatement picks a font per kind and
    ''' ends the line at TOKEN_EOL, and TOKEN_COLLAPSIBLE_TEXT stands for a whole collapsed
    ''' outline's banner.
    ''' </summary>
    Friend Enum TOKEN_KINDS
        TOKEN_TEXT
        TOKEN_EOL
        TOKEN_VISIBLE_WHITESPACE
        TOKEN_KEYWORD
        TOKEN_PREPROCESSOR_KEYWORD
        TOKEN_IDENTIFIER
        TOKEN_NUMBER
        TOKEN_OPERATOR
        TOKEN_STRING
        TOKEN_COMMENT
        TOKEN_COLLAPSIBLE_TEXT
        TOKEN_CSS_SELECTOR
        TOKEN_CSS_PROPERTY_NAME
        TOKEN_CSS_PROPERTY_VALUE
        TOKEN_CSS_STRING_VALUE
        TOKEN_HTML_TAG_DELIMITER_START
        TOKEN_HTML_TAG_DELIMITER_END
        TOKEN_HTML_ATTRIBUTE_NAME
    End Enum

    Friend Enum Parsing_State
        Parsing_selector
        Parsing_property_name
        Parsing_property_value
    End Enum

    Friend Enum enPrintWhat
        pwCurrentSolution
        pwCurrentProject
        pwCurrentProjectItem
        pwCurrentNamespace
        pwCurrentClass
        pwCurrentModule
        pwCurrentProcedure
        pwCurrentSelection
        pwSelectedProjects
        pwSelectedProjectItems
        pwSolutionDetails
        pwProjectDetails
        pwCustomSelection
    End Enum

    Friend Enum enProgressMeter
        pmPROJECT
        pmPROJECT_ITEM
        pmMEMBER
        pmINDEX
    End Enum

    Friend Enum enPrinting
        PRINTING_NOTHING
        PRINTING_COVERSHEET
        PRINTING_SOURCE_CODE
    End Enum

    Friend Enum enOutputType
        otPrint
        otPreview
        otExport
    End Enum

    Friend Enum enOperations
        NO_OPERATION
        PRINT_OPERATION
        PREVIEW_OPERATION
        EXPORT_OPERATION
    End Enum

    ''' <summary>PROCEDURES to NAMESPACES index g_objOptions.Dividers(n).</summary>
    Friend Enum enDividers
        ''' <summary>
        ''' MIN and MAX bracket the real dividers. The code processor also uses MIN as "no divider
        ''' pending": it draws m_OutputDivider only when it differs from MIN, then resets it to MIN.
        ''' </summary>
        MIN = 0
        PROCEDURES = 1
        CLASS_MODULES = 2
        NAMESPACES = 3
        MAX = 4
    End Enum

    Friend Enum enResetLineNumber
        ''' <summary>
        ''' For NEVER and START_OF_PROJECT_ITEM, OutputBasicStatement copies the source line number
        ''' into g_LineNumber before each line. The other modes leave g_LineNumber to its own
        ''' running count.
        ''' </summary>
        RESET_LINE_NUMBER__NEVER
        RESET_LINE_NUMBER_START_OF_PAGE
        RESET_LINE_NUMBER_START_OF_PROCEDURE
        RESET_LINE_NUMBER_START_OF_PROJECT_ITEM
    End Enum

    Friend Enum en_PRODUCT_CODES
        PRODUCT_CODE_NONE
        PRODUCT_CODE_BASIC
        PRODUCT_CODE_CSHARP
        PRODUCT_CODE_JSHARP
        PRODUCT_CODE_DEVELOPER_SUITE
        PRODUCT_CODE_VBCODEPRINT
        PRODUCT_CODE_BASIC_UPGRADE
        PRODUCT_CODE_CSHARP_UPGRADE
        PRODUCT_CODE_JSHARP_UPGRADE
        PRODUCT_CODE_DEVELOPER_SUITE_UPGRADE_VBCODEPRINT
        PRODUCT_CODE_DEVELOPER_SUITE_UPGRADE_VSNETCODEPRINT
    End Enum

    ''' <summary>pxa_NONE is the options page's "no index" choice.</summary>
    Friend Enum enPrintProcedureIndex
        pxa_NONE
        pxa_END_OF_PROJECT_ITEM
        pxa_END_OF_PROJECT
        pxa_END_OF_SOLUTION
    End Enum

    ''' <summary>DIVIDER_NONE is the options page's "None" choice.</summary>
    Friend Enum enDividerKind
        DIVIDER_NONE
        DIVIDER_LINE
        DIVIDER_NEW_PAGE
    End Enum

    Friend Enum PAGE_EVENTS
        PAGE_EVENT_NEW_PAGE
        PAGE_EVENT_END_PAGE
    End Enum

    Friend Enum enDirections
        DIRECTION_X
        DIRECTION_Y
    End Enum
#End Region

#Region "Records"
    ''' <summary>
    ''' A Structure, so assigning a TokenEntry copies it. OutputBasicStatement reuses one variable
    ''' for the collapsible-text token before adding it to the list. Either flag being True makes
    ''' that method set its ByRef inHeader to True for the rest of the line.
    ''' </summary>
    Friend Structure TokenEntry
        Public Kind As TOKEN_KINDS
        Public Value As String
        Public inHeader As Boolean
        Public inAttribute As Boolean

        Public Sub New(ByVal Kind As TOKEN_KINDS, ByVal Value As String, ByVal inHeader As Boolean, ByVal inAttribute As Boolean)
            Me.Kind = Kind
            Me.Value = Value
            Me.inHeader = inHeader
            Me.inAttribute = inAttribute
        End Sub
    End Structure

    ''' <summary>
    ''' x1 and y1 hold where the collapsed-outline marker was drawn, and x2 holds the right end of
    ''' the drawn text. All are in printer units (twips). There is no y2: the frame's bottom is
    ''' taken from CurrentY after the line is output.
    ''' </summary>
    Friend Structure OutlinedLine
        Public x1 As Double
        Public y1 As Double
        Public x2 As Double
    End Structure

    Friend Structure tocEntry
        Public Indexed As Boolean
        Public Kind As vsCMElement
        Public KindName As String
        Public LineNumber As Integer
        Public PageNumber As Integer
        Public Name As String
        Public Path As String
        Public ProjectItemName As String
        Public ProjectName As String
    End Structure

    Friend Structure CodeElementMember
        Public StartPoint As TextPoint
        Public EndPoint As TextPoint
        Public BodyStartLine As Integer
        Public EndLine As Integer
        Public Kind As vsCMElement
        Public MemberName As String
        Public Path As String
        Public ProjectItemName As String
    End Structure

    Friend Structure RegisteredLanguageFlags
        Public Basic As Boolean
        Public CSharp As Boolean
        Public JSharp As Boolean
        Public ASP As Boolean
        Public CSS As Boolean
    End Structure

    Friend Structure InstalledLanguageFlags
        Public Basic As Boolean
        Public CSharp As Boolean
        Public JSharp As Boolean
        Public HTML As Boolean
    End Structure
#End Region

#Region "Globals"
    ''' <summary>
    ''' Created when the module is first used and shared by all code in the add-in. ShowError reads
    ''' g_objTrace.Context, so a SetContext call before a failing step decides what the error
    ''' message names.
    ''' </summary>
    Friend g_objTrace As New clsTrace
    Friend g_objOptions As New clsOptions
    Friend g_ObjFonts As New clsFonts
    Friend g_objKeywords As New clsKeywords
    Friend g_objCodeProcessor As New clsCodeProcessor
    Friend g_objDrawConnections As New clsDrawConnections
    Friend g_imgOutlines As New ImageList

    ' The product title, from the add-in assembly's AssemblyTitle.
    Friend g_objApplication As AssemblyTitleAttribute = CType(Attribute.GetCustomAttribute(GetType(Main).Assembly, GetType(AssemblyTitleAttribute)), AssemblyTitleAttribute)

    ''' <summary>
    ''' Nothing until assigned. ShowCustomSelectionWindow uses this and g_objAddIn to create its
    ''' tool window, so both must be set before it is called.
    ''' </summary>
    Friend g_objDTE As EnvDTE.DTE
    Friend g_objAddIn As EnvDTE.AddIn
    Friend g_Application As Object
    Friend g_AddinInstance As Object
    ''' <summary>
    ''' All page output goes through this control. Its coordinates are in twips, which is why pixel
    ''' sizes of bitmaps are converted with PixelsToTwips before being placed.
    ''' </summary>
    Friend g_vsPrinter As AxVSPrinter7Lib.AxVSPrinter
    Friend g_objToolbar As Microsoft.VisualStudio.CommandBars.CommandBar
    Friend g_frmOptions As frmOptions
    Friend g_objCommands As clsCommands
    Friend g_objMenu As clsMenu
    ''' <summary>
    ''' Holds the Custom Selection tool window once it is created, so ShowCustomSelectionWindow
    ''' creates it only on the first call and only shows it afterwards.
    ''' </summary>
    Friend g_wndCustomSelection As EnvDTE.Window

    Friend g_CurrentSolution As Solution
    Friend g_CurrentProject As Project
    Friend g_CurrentProjectItem As ProjectItem
    Friend g_CurrentCodeElement As CodeElement

    Friend g_RegisteredLanguages As RegisteredLanguageFlags
    Friend g_InstalledLanguages As InstalledLanguageFlags

    ''' <summary>
    ''' OutputBasicStatement checks this at its start, so once it is True each further line returns
    ''' without drawing anything.
    ''' </summary>
    Friend g_fCancelPrinting As Boolean
    Friend g_CurrentPageIsBlank As Boolean
    Friend g_Initialised As Boolean
    Friend g_InitializingAddin As Boolean
    Friend g_ClosePreview As Boolean
    Friend g_SomeOutputGenerated As Boolean
    Friend g_CancelledDueToUnregisteredVersion As Boolean
    Friend g_Prompted As Boolean

    ''' <summary>
    ''' The number OutputLineNumber prints for the current line; that method adds 1 after each line.
    ''' With a line step of 5, only values divisible by 5 are printed, and other lines get five
    ''' blanks.
    ''' </summary>
    Friend g_LineNumber As Integer
    Friend g_ProjectItemLineCount As Integer
    Friend g_ProjectItemCount As Integer
    Friend g_MemberLineCount As Integer
    Friend g_TocPageNumber As Integer

    Friend g_CurrentPrintingMode As enPrinting
    ''' <summary>
    ''' OutputLineNumber and ExportPicture read this. During EXPORT_OPERATION, the collapsed marker
    ''' is a bitmap only for PDF and "[+]" otherwise, and the DHTML formats get an img reference
    ''' instead of a drawn picture.
    ''' </summary>
    Friend g_CurrentOperation As enOperations

    Friend g_ExportFile As String = ""
    Friend g_ProductVersion As String = ""
    Friend g_ProductName As String = ""
    Friend g_ProductDisplayName As String = ""

    ' Left edge of each page column, indexed by the printer's CurrentColumn (1 to 5).
    Friend g_ColumnStart(5) As Double
#End Region

#Region "Helpers"
    ''' <summary>
    ''' The message joins the exception text with the trace's current context and the caller's
    ''' Context. Line breaks are flattened to spaces for the one-line log entry, which also gets the
    ''' stack trace. The box title is g_ProductDisplayName followed by " Error".
    ''' </summary>
    Friend Sub ShowError(ByVal ex As Exception, ByVal Context As String)
        Dim Message As String = ex.Message & vbCrLf & vbCrLf & "Context: " & g_objTrace.Context & " " & Context
        g_objTrace.LogTrace("Error: " & Message.Replace(vbCrLf, " ") & vbCrLf & ex.StackTrace)
        MsgBox(Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, g_ProductDisplayName & " Error")
    End Sub

    ''' <summary>The folder the add-in assembly was loaded from (not a shadow copy): it holds config/ and img/.</summary>
    Friend Function getAddinPath() As String
        Return Path.GetDirectoryName(New Uri(GetType(Main).Assembly.CodeBase).LocalPath)
    End Function

    Friend Function GetVersion() As String
        Return GetType(Main).Assembly.GetName().Version.ToString()
    End Function

    ''' <summary>
    ''' Removes and returns the first character of Text. An empty text gives vbCr, the end of line
    ''' that ends every parser loop.
    ''' </summary>
    Friend Function GetNextChar(ByRef Text As String) As String
        ' Text is ByRef, so each call shortens the caller's string by one character. Callers loop
        ' until vbCr comes back.
        If String.IsNullOrEmpty(Text) Then Return vbCr
        GetNextChar = Text.Substring(0, 1)
        Text = Text.Substring(1)
    End Function

    ''' <summary>The character GetNextChar would return, without removing it.</summary>
    Friend Function PeekNextChar(ByVal Text As String) As String
        If String.IsNullOrEmpty(Text) Then Return vbCr
        Return Text.Substring(0, 1)
    End Function

    ''' <summary>The text after the first Find, or "" when Find is absent.</summary>
    Friend Function After(ByVal Text As String, ByVal Find As String) As String
        ' InStr is 1-based and, under Option Compare Text, case-insensitive. For example,
        ' After("Key=Value", "=") finds i = 4 and returns Mid from 5, which is "Value".
        Dim i As Integer = InStr(Text, Find)
        If i = 0 Then Return ""
        Return Mid(Text, i + Len(Find))
    End Function

    ''' <summary>The text before the first Find, or all of it when Find is absent.</summary>
    Friend Function Before(ByVal Text As String, ByVal Find As String) As String
        Dim i As Integer = InStr(Text, Find)
        If i = 0 Then Return Text
        ' For example, Before("Key=Value", "=") finds i = 4 and returns Left(Text, 3), which is
        ' "Key".
        Return Left(Text, i - 1)
    End Function

    Friend Function Includes(ByVal Text As String, ByVal Find As String) As Boolean
        ' An empty Find gives True, because InStr returns 1 for an empty search string.
        Return InStr(Text, Find) > 0
    End Function

    Friend Function StartsWith(ByVal Text As String, ByVal Find As String) As Boolean
        ' Because the comparison uses = under Option Compare Text, case is ignored:
        ' StartsWith("rem x", "REM") is True. An empty Find always gives True.
        Return Left(Text, Len(Find)) = Find
    End Function

    Friend Function EndsWith(ByVal Text As String, ByVal Find As String) As Boolean
        Return Right(Text, Len(Find)) = Find
    End Function

    ''' <summary>
    ''' Expands each tab to the next tab stop (every TabSize columns, counted from each line start).
    ''' A TabSize of 0 or less leaves the text as it is.
    ''' </summary>
    Friend Function ReplaceTabsWithSpaces(ByVal Text As String, ByVal TabSize As Integer, ByVal Language As enSupportedLanguages) As String
        ' Each tab adds enough spaces to reach the next multiple of TabSize, counted from
        ' LineStart. With TabSize 4, "ab" & vbTab & "c" has sb.Length 2 at the tab, so it adds 4 -
        ' 2 = 2 spaces. A tab at column 0 adds 4. Text without tabs is returned unchanged.
        If TabSize <= 0 OrElse InStr(Text, vbTab) = 0 Then Return Text
        Dim sb As New System.Text.StringBuilder
        Dim LineStart As Integer = 0
        For Each c As Char In Text
            If c = vbTab Then
                sb.Append(" "c, TabSize - ((sb.Length - LineStart) Mod TabSize))
            Else
                sb.Append(c)
                ' Both CR and LF reset the line start, so CRLF, CR and LF endings all restart the
                ' tab stops.
                If c = vbCr Or c = vbLf Then LineStart = sb.Length
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>One source line with its line break removed and no other control characters.</summary>
    Friend Function NormaliseSourceCode(ByVal Text As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In Text
            ' Tabs are kept so that ReplaceTabsWithSpaces can still expand them later. CR, LF and
            ' every other control character are dropped, so "x = 1" & vbCrLf becomes "x = 1".
            If Not Char.IsControl(c) OrElse c = vbTab Then sb.Append(c)
        Next
        Return sb.ToString
    End Function

    ''' <summary>The text of lines FromLine up to, not including, ToLine.</summary>
    Friend Function getLines(ByVal StartPoint As EditPoint, ByVal FromLine As Integer, ByVal ToLine As Integer) As String
        Return StartPoint.GetLines(FromLine, ToLine)
    End Function

    ''' <summary>
    ''' Matched against Project.Kind. Under Option Compare Text the comparison ignores case, so the
    ''' GUID matches in upper or lower case.
    ''' </summary>
    Private Const PROJECT_KIND_VB As String = "{F184B08F-C81C-45F6-A57F-5ABD9991F28F}"
    Private Const PROJECT_KIND_CSHARP As String = "{FAE04EC0-301F-11D3-BF4B-00C04F79EFBC}"
    Private Const PROJECT_KIND_JSHARP As String = "{E6FDF86B-F3D1-11D4-8576-0002A516ECE8}"
    Private Const PROJECT_KIND_WEB As String = "{E24C65DC-7377-472B-9ABA-BC803B73C61A}"

    Friend Function isVBProject(ByVal Project As Project) As Boolean
        Return Not Project Is Nothing AndAlso Project.Kind = PROJECT_KIND_VB
    End Function

    Friend Function isCSharpProject(ByVal Project As Project) As Boolean
        Return Not Project Is Nothing AndAlso Project.Kind = PROJECT_KIND_CSHARP
    End Function

    Friend Function isJSharpProject(ByVal Project As Project) As Boolean
        Return Not Project Is Nothing AndAlso Project.Kind = PROJECT_KIND_JSHARP
    End Function

    ''' <summary>A web site project (ASP.NET pages).</summary>
    Friend Function isASPProject(ByVal Project As Project) As Boolean
        Return Not Project Is Nothing AndAlso Project.Kind = PROJECT_KIND_WEB
    End Function

    Friend Function hasFileCodeModel(ByVal ProjectItem As ProjectItem) As Boolean
        ' ProjectItem must not be Nothing, or reading FileCodeModel fails.
        Return Not ProjectItem.FileCodeModel Is Nothing
    End Function

    Private Function hasExtension(ByVal ProjectItem As ProjectItem, ByVal Extensions As String) As Boolean
        Dim Extension As String = Path.GetExtension(ProjectItem.Name)
        ' A space is appended to both the list and the extension so only whole entries match.
        ' ".xs" is not found, because ".xs " is not in the list, while ".XSD" matches ".xsd "
        ' since case is ignored. A name with no extension gives "" and returns False.
        Return Extension <> "" AndAlso InStr(Extensions & " ", Extension & " ") > 0
    End Function

    Friend Function isXMLProjectItem(ByVal ProjectItem As ProjectItem) As Boolean
        Return hasExtension(ProjectItem, ".xml .xsd .xsl .xslt .config")
    End Function

    Friend Function isStyleSheetProjectItem(ByVal ProjectItem As ProjectItem) As Boolean
        Return hasExtension(ProjectItem, ".css")
    End Function

    Friend Function isASPxProjectItem(ByVal ProjectItem As ProjectItem) As Boolean
        Return hasExtension(ProjectItem, ".aspx .ascx .asax .asmx .htm .html")
    End Function

    Friend Function getProjectDirectory(ByVal Project As Project) As String
        Return Path.GetDirectoryName(Project.FullName)
    End Function

    Friend Function getProjectItemDirectory(ByVal ProjectItem As ProjectItem) As String
        ' FileNames is indexed from 1, so FileNames(1) is the item's first file.
        Return Path.GetDirectoryName(ProjectItem.FileNames(1))
    End Function

    ''' <summary>Count plus the number of items in ProjectItems and all their sub-items.</summary>
    Friend Function getProjectItemCount(ByVal ProjectItems As ProjectItems, ByVal Count As Long) As Long
        ' Count is a running total passed down and returned up the recursion, so the first call
        ' passes 0. For example, two items, one of them holding three sub-items, give 0 + 2 + 3 =
        ' 5.
        For Each Item As ProjectItem In ProjectItems
            Count += 1
            If Not Item.ProjectItems Is Nothing Then Count = getProjectItemCount(Item.ProjectItems, Count)
        Next
        Return Count
    End Function

    ''' <summary>The outlines of the document, keyed by start line.</summary>
    Friend Function getOutlines(ByVal Document As Document) As SortedList
        Return New Outlining.DocumentOutlines(Document.FullName).getOutlines
    End Function

    ''' <summary>Inverse of clsPictures.TwipsToPixels, at the screen's resolution.</summary>
    Friend Function PixelsToTwips(ByVal Pixels As Integer, ByVal Direction As enDirections) As Integer
        ' Graphics.FromHwnd(IntPtr.Zero) measures the screen, and there are 1440 twips per inch.
        ' For example, 16 pixels at 96 dpi gives 16 * 1440 / 96 = 240 twips. CInt rounds any
        ' fraction.
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            If Direction = enDirections.DIRECTION_X Then Return CInt(Pixels * 1440 / g.DpiX)
            Return CInt(Pixels * 1440 / g.DpiY)
        End Using
    End Function

    ''' <summary>
    ''' True when FileName (its full path or its name) is Like one of the Exclude Files patterns:
    ''' one per line; lines starting with ' or // are comments. Pattern returns the match.
    ''' </summary>
    Friend Function ExcludeFile(ByVal FileName As String, ByRef Pattern As String) As Boolean
        ' CR is turned into LF so CRLF, CR and LF separated lists all split. The empty entries
        ' that CRLF leaves behind are skipped by the "" test.
        For Each Line As String In Split(Replace(g_objOptions.ExcludeFiles, vbCr, vbLf), vbLf)
            Line = Trim(Line)
            If Line <> "" And Not StartsWith(Line, "'") And Not StartsWith(Line, "//") Then
                ' Like ignores case under Option Compare Text and is tried on both the full path
                ' and the bare name. For example, "*.designer.vb" matches C:\src\Form1.Designer.vb
                ' through its file name. Pattern is left untouched when nothing matches.
                If FileName Like Line Or Path.GetFileName(FileName) Like Line Then
                    Pattern = Line
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Friend Sub DoEvents()
        ' Processes pending window messages so the interface keeps responding during long output.
        ' OutputBasicStatement calls it once per source line, just before testing
        ' g_fCancelPrinting.
        Application.DoEvents()
    End Sub

    ''' <summary>Opens the Custom Selection tool window, once, and shows it.</summary>
    Friend Sub ShowCustomSelectionWindow()
        ' CreateToolWindow fills this ByRef argument with the control hosted in the new window.
        Dim objControl As Object = Nothing
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "ShowCustomSelectionWindow")
            ' The window is created only on the first call. Later calls reuse the stored window
            ' and only make it visible.
            If g_wndCustomSelection Is Nothing Then
                g_wndCustomSelection = g_objDTE.Windows.CreateToolWindow(g_objAddIn, GetType(CustomSelection).FullName, "Custom Selection", "{7C1B4A3E-5D2F-4E8A-9B61-3F0C2D8E4A75}", objControl)
            End If
            g_wndCustomSelection.Visible = True
        Catch ex As Exception
            ' Errors are shown and not rethrown. Context is empty because SetContext has already
            ' recorded this method's name.
            ShowError(ex, "")
        End Try
    End Sub
#End Region

End Module
