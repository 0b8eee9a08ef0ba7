Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Xml
Imports VSPrinter7Lib
Imports Microsoft.VisualStudio.CommandBars

''' <summary>
''' The options behind g_objOptions. In the options file each group is an element named after its
''' property and each value an attribute named after its property; the fonts of g_ObjFonts are the
''' Fonts/Font elements.
''' </summary>
Friend Class clsOptions
    ''' <summary>
    ''' Passed to g_objTrace.SetContext, so traced lines and shown errors name this class.
    ''' </summary>
    Const COMPONENT_NAME As String = "clsOptions"

    ''' <summary>
    ''' Each group's property names are the attribute names in the options file, read and written by
    ''' reflection in ReadGroup and WriteGroup. Renaming a property therefore changes which
    ''' attribute it uses, and the value stored under the old name is no longer read.
    ''' </summary>
    Friend Class clsGeneral
        Public Property PrintWhat As enPrintWhat
        Public Property PrintTOC As Boolean
        Public Property PrintProcedureIndex As enPrintProcedureIndex
        Public Property PrintComments As Boolean
        Public Property PrintConnections As Boolean
        Public Property PrintGeneratedCode As Boolean
        Public Property KeepProcLinesTogether As Boolean
        ''' <summary>
        ''' String options start as "" so that an attribute missing from the file leaves an empty
        ''' string rather than Nothing.
        ''' </summary>
        Public Property CoverSheetFileName As String = ""
        Public Property WatermarkBitmapFile As String = ""
        Public Property OutputCodeInClosedOutlines As Boolean
        Public Property UseEditorFonts As Boolean
        Public Property HideASPNETFontItems As Boolean
    End Class

    Friend Class clsLineNumbers
        Public Property Print As Boolean
        Public Property LineStep As Integer
        Public Property Reset As Boolean
        ''' <summary>
        ''' Read by the preview's NewPageEvent, which restarts g_LineNumber at 1 on each page when
        ''' this is RESET_LINE_NUMBER_START_OF_PAGE.
        ''' </summary>
        Public Property ResetOn As enResetLineNumber
    End Class

    Friend Class clsToolbar
        Public Property Create As Boolean
        ''' <summary>
        ''' Enum options are stored by member name: WriteGroup writes Convert.ToString of the value,
        ''' and ReadGroup turns it back with Enum.Parse.
        ''' </summary>
        Public Property Position As MsoBarPosition
        Public Property Index As Integer
        Public Property Left As Integer
        Public Property Top As Integer
    End Class

    Friend Class clsExport
        Public Property ExportDirectory As String = ""
        ''' <summary>
        ''' frmExport preselects its format button from this and stores the chosen format back on
        ''' OK.
        ''' </summary>
        Public Property Format As ExportFormatSettings
        ''' <summary>
        ''' frmExport's Load adds the selected format's extension to this path.
        ''' </summary>
        Public Property Path As String = ""
        Public Property ViewExportedFile As Boolean
    End Class

    ''' <summary>
    ''' When the load is not Full, LoadOptions passes the name Registeration as Skip, so Reset
    ''' Default Settings leaves this whole group untouched. Under Option Compare Text that name
    ''' match ignores case.
    ''' </summary>
    Friend Class clsRegisteration
        Public Property UserName As String = ""
        Public Property RegistrationCode_DeveloperSuite As String = ""
        Public Property RegistrationCode_Basic As String = ""
        Public Property RegistrationCode_CSharp As String = ""
        Public Property RegistrationCode_JSharp As String = ""
        Public Property UpgradeRegistrationCode As String = ""
    End Class

    Friend Class clsLanguageIndenting
        Public Property FormatSourceCode As Boolean
    End Class

    ''' <summary>
    ''' A group may hold groups. ReadGroup and WriteGroup recurse into each class-typed property,
    ''' which gives elements such as Indenting/Basic with a FormatSourceCode attribute. Every group
    ''' property is created with New, because the recursion reads the current object and would fail
    ''' on Nothing.
    ''' </summary>
    Friend Class clsIndenting
        Public Property ASP As New clsLanguageIndenting
        Public Property Basic As New clsLanguageIndenting
        Public Property CSharp As New clsLanguageIndenting
        Public Property JSharp As New clsLanguageIndenting
        Public Property CSS As New clsLanguageIndenting
    End Class

    Friend Class clsPreview
        ''' <summary>
        ''' Doubles are converted with the invariant culture both ways, so a stored "1.5" reads the
        ''' same whatever the machine's decimal separator.
        ''' </summary>
        Public Property Zoom As Double
        Public Property ZoomMode As ZoomModeSettings
        Public Property WindowCoordinates As String = ""
    End Class

    Friend Class clsBitmaps
        Public Property Directory As String = ""
        ''' <summary>
        ''' Holds the Tag of the chosen alignment button (Left, Center or Right), set by the Options
        ''' form.
        ''' </summary>
        Public Property Alignment As String = ""
    End Class

    ''' <summary>Device "" is the default printer; the other values are the print control's codes.</summary>
    Friend Class clsPrinter
        ''' <summary>
        ''' When this is off, connecting lines are drawn in DimGray rather than in
        ''' ConnectingLines.Color.
        ''' </summary>
        Public Property ColorMode As Boolean
        Public Property Device As String = ""
        Public Property PaperSize As Integer
        Public Property PaperBin As Integer
        Public Property Duplex As Integer
        Public Property PrintQuality As Integer
    End Class

    ''' <summary>Margins in MeasuringSystem units ("Inches" or "Centimeters"); LineSpacing, ScaleOutput in %.</summary>
    Friend Class clsPageLayout
        Public Property Columns As Integer
        Public Property Orientation As Integer
        Public Property PageBorder As Integer
        Public Property LineSpacing As Integer
        Public Property ScaleOutput As Integer
        Public Property MarginTop As Double
        Public Property MarginBottom As Double
        Public Property MarginLeft As Double
        Public Property MarginRight As Double
        Public Property MeasuringSystem As String = ""
    End Class

    ''' <summary>Left, centre and right text of the page header or footer; may hold tags.</summary>
    Friend Class clsHeaderFooter
        Public Property Left As String = ""
        Public Property Centre As String = ""
        Public Property Right As String = ""
    End Class

    Friend Class clsLine
        ''' <summary>
        ''' Color is a structure, so isGroup treats it as a value. It is stored as an attribute
        ''' through ColorTranslator.ToHtml and read back with FromHtml.
        ''' </summary>
        Public Property Color As Color
        ''' <summary>
        ''' Connecting lines use Thickness * 15 as the pen width, and the Options form rounds
        ''' divider thickness with CInt to match its thickness list.
        ''' </summary>
        Public Property Thickness As Double
    End Class

    Friend Class clsDivider
        Public Property Kind As enDividerKind
        ''' <summary>
        ''' Created with New so that ReadGroup can recurse into it; its element in the file is Line,
        ''' under each divider's element.
        ''' </summary>
        Public Property Line As New clsLine
    End Class

    ''' <summary>
    ''' Each group is a child element of the options file's root, named after its property. Header
    ''' and Footer share a class but get separate elements.
    ''' </summary>
    Public Property General As New clsGeneral
    Public Property LineNumbers As New clsLineNumbers
    Public Property Toolbar As New clsToolbar
    Public Property Export As New clsExport
    Public Property Registeration As New clsRegisteration
    Public Property Indenting As New clsIndenting
    Public Property Preview As New clsPreview
    Public Property Bitmaps As New clsBitmaps
    Public Property Printer As New clsPrinter
    Public Property PageLayout As New clsPageLayout
    Public Property Header As New clsHeaderFooter
    Public Property Footer As New clsHeaderFooter
    Public Property ConnectingLines As New clsLine

    ''' <summary>
    ''' These indent settings are plain root attributes, not groups. BasicIndentSize also sets the
    ''' measured width of one connecting-line indent.
    ''' </summary>
    Public Property BasicIndentStyle As EnvDTE.vsIndentStyle
    Public Property BasicIndentSize As Integer
    Public Property BasicTabSize As Integer
    Public Property CSharpIndentStyle As EnvDTE.vsIndentStyle
    Public Property CSharpIndentSize As Integer
    Public Property CSharpTabSize As Integer
    Public Property JSharpIndentStyle As EnvDTE.vsIndentStyle
    Public Property JSharpIndentSize As Integer
    Public Property JSharpTabSize As Integer
    Public Property CSSIndentStyle As EnvDTE.vsIndentStyle
    Public Property CSSIndentSize As Integer
    Public Property CSSTabSize As Integer
    Public Property HTMLIndentStyle As EnvDTE.vsIndentStyle
    Public Property HTMLIndentSize As Integer
    Public Property HTMLTabSize As Integer

    ''' <summary>The Exclude Files page: one Like pattern per line (see ExcludeFile).</summary>
    Public Property ExcludeFiles As String = ""

    ''' <summary>
    ''' One slot per enDividers value, indexed by that value. The array is a private field, so
    ''' Values never sees it through reflection, which is why LoadOptions and SaveOptions read and
    ''' write the dividers in their own loops.
    ''' </summary>
    Private m_Dividers() As clsDivider = {New clsDivider, New clsDivider, New clsDivider, New clsDivider, New clsDivider}
    Private m_Tags As New ArrayList
    ''' <summary>
    ''' The document of the last Full load, kept so that SaveOptions writes into it and keeps any
    ''' elements this class does not map. It is Nothing until then; in that case SaveOptions does
    ''' nothing and LoadOption returns its defaults.
    ''' </summary>
    Private m_Doc As XmlDocument
    Private m_FileName As String = ""

    ''' <summary>Dividers(enDividers.MIN to MAX); the file holds PROCEDURES, CLASS_MODULES and NAMESPACES.</summary>
    Public ReadOnly Property Dividers(ByVal Index As Integer) As clsDivider
        Get
            ' There is no range check, so an index outside the array throws
            ' IndexOutOfRangeException.
            Return m_Dividers(Index)
        End Get
    End Property

    ''' <summary>The tags, such as "&lt;Project Name&gt;", that headers and footers may hold.</summary>
    Public ReadOnly Property Tags() As ArrayList
        Get
            ' Returns the list itself, so callers also see the result of the next reload.
            Return m_Tags
        End Get
    End Property

    ''' <summary>Reads config/tags.xml. A failure is traced, and shown when ShowMessages is set.</summary>
    Public Function LoadTagPreferences(ByVal ShowMessages As Boolean) As Boolean
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "LoadTagPreferences")
            Dim Doc As New XmlDocument
            Doc.Load(getAddinPath() & "/config/tags.xml")
            ' The list is cleared only after Load succeeds, so a missing or bad tags.xml keeps the
            ' previous tags.
            m_Tags.Clear()
            For Each Node As XmlElement In Doc.SelectNodes("Tags/Tag")
                m_Tags.Add("<" & Node.GetAttribute("Name") & ">")
            Next
            Return True
        Catch ex As Exception
            g_objTrace.LogTrace(ex.Message)
            If ShowMessages Then ShowError(ex, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads every option from FileName. Full: all of them, and FileName becomes the file that
    ''' SaveOptions and LoadOption use. Not Full (Reset Default Settings): the registration is kept.
    ''' </summary>
    Public Function LoadOptions(ByVal FileName As String, ByVal Full As Boolean) As Boolean
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "LoadOptions", FileName)
            Dim Doc As New XmlDocument
            Doc.Load(FileName)
            ' ReadGroup sets only the values whose attributes are present, so an option missing
            ' from FileName keeps its current value. A value that fails to parse throws midway,
            ' leaving the groups already read changed and the rest as they were.
            ReadGroup(Me, Doc.DocumentElement, IIf(Full, "", "Registeration"))
            ' Element names come from the enum member names. A missing divider element makes
            ' ReadGroup return without changes.
            For i As Integer = enDividers.PROCEDURES To enDividers.NAMESPACES
                ReadGroup(m_Dividers(i), Doc.SelectSingleNode("Options/Dividers/" & CType(i, enDividers).ToString), "")
            Next
            ' Fonts are replaced, not merged. Even a load that is not Full swaps them for the
            ' file's fonts, and a file with no Font elements leaves no fonts at all.
            g_ObjFonts.RemoveAll()
            For Each Node As XmlElement In Doc.SelectNodes("Options/Fonts/Font")
                Dim Font As New clsFont
                ReadGroup(Font, Node, "")
                g_ObjFonts.Add(Font)
            Next
            ' A reset load leaves m_Doc and m_FileName alone, so a later save still goes to the
            ' user's options file and not to the file just read.
            If Full Then
                m_Doc = Doc
                m_FileName = FileName
            End If
            Return True
        Catch ex As Exception
            ShowError(ex, FileName)
            Return False
        End Try
    End Function

    ''' <summary>Writes every option back to the file LoadOptions read.</summary>
    Public Sub SaveOptions()
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "SaveOptions", m_FileName)
            If m_Doc Is Nothing Then Exit Sub
            Dim Root As XmlElement = m_Doc.DocumentElement
            ' Writes every root option, the registration included; Child adds any element the
            ' document lacks.
            WriteGroup(Me, Root)
            For i As Integer = enDividers.PROCEDURES To enDividers.NAMESPACES
                WriteGroup(m_Dividers(i), Child(Child(Root, "Dividers"), CType(i, enDividers).ToString))
            Next
            Dim Fonts As XmlElement = Child(Root, "Fonts")
            ' Fonts are written in order of their ID. If two fonts share an ID, SortedList.Add
            ' throws; by then the Fonts element in m_Doc has already been emptied, and the file is
            ' not written.
            Dim ByID As New SortedList
            Fonts.RemoveAll()
            For Each Key As String In g_ObjFonts.Keys
                ByID.Add(g_ObjFonts(Key).ID, g_ObjFonts(Key))
            Next
            For Each Font As clsFont In ByID.Values
                WriteGroup(Font, Fonts.AppendChild(m_Doc.CreateElement("Font")))
            Next
            Dim Settings As New XmlWriterSettings
            Settings.Indent = True
            ' XmlWriter.Create replaces the whole file with the indented document.
            Using Writer As XmlWriter = XmlWriter.Create(m_FileName, Settings)
                m_Doc.Save(Writer)
            End Using
        Catch ex As Exception
            ShowError(ex, m_FileName)
        End Try
    End Sub

    ''' <summary>One attribute of the options file as an integer within Min and Max (-1: no bound).</summary>
    Public Function LoadOption(ByVal XPath As String, ByVal Attribute As String, ByVal DefaultValue As Integer, ByVal Min As Integer, ByVal Max As Integer) As Integer
        ' A missing node or a non-numeric attribute keeps DefaultValue, which is clamped as well.
        ' For example, "12" with Min 1 and Max 10 gives 10. Because -1 turns a bound off, -1
        ' cannot serve as a real bound.
        Dim Value As Integer = DefaultValue
        If Not m_Doc Is Nothing Then
            Dim Node As XmlElement = m_Doc.SelectSingleNode(XPath)
            If Not Node Is Nothing AndAlso IsNumeric(Node.GetAttribute(Attribute)) Then Value = CInt(Node.GetAttribute(Attribute))
        End If
        If Min <> -1 And Value < Min Then Value = Min
        If Max <> -1 And Value > Max Then Value = Max
        Return Value
    End Function

    ''' <summary>
    ''' Any class other than String counts as a nested group, while structures such as Color, enums
    ''' and numbers are stored as attributes. A new reference-type option would therefore be read as
    ''' a group.
    ''' </summary>
    Private Shared Function isGroup(ByVal T As Type) As Boolean
        Return T.IsClass And Not T Is GetType(String)
    End Function

    ''' <summary>The stored values of an option group: its writable, unindexed properties.</summary>
    Private Shared Function Values(ByVal Group As Object) As ArrayList
        ' GetProperties returns public properties only. CanWrite drops read-only ones such as
        ' Tags, and the index test drops Dividers.
        Values = New ArrayList
        For Each p As PropertyInfo In Group.GetType.GetProperties()
            If p.CanWrite And p.GetIndexParameters.Length = 0 Then Values.Add(p)
        Next
    End Function

    Private Sub ReadGroup(ByVal Group As Object, ByVal Node As XmlElement, ByVal Skip As String)
        If Node Is Nothing Then Exit Sub
        For Each p As PropertyInfo In Values(Group)
            ' Skip applies only at this level; the nested calls below skip nothing.
            If p.Name = Skip Then
            ElseIf isGroup(p.PropertyType) Then
                ' Node(p.Name) is the first child element with that name, or Nothing, in which
                ' case the nested call returns at once.
                ReadGroup(p.GetValue(Group, Nothing), Node(p.Name), "")
            ElseIf Node.HasAttribute(p.Name) Then
                Dim Text As String = Node.GetAttribute(p.Name)
                If p.PropertyType.IsEnum Then
                    ' Enum.Parse here is case-sensitive and also accepts a numeric string.
                    p.SetValue(Group, [Enum].Parse(p.PropertyType, Text), Nothing)
                ElseIf p.PropertyType Is GetType(Color) Then
                    p.SetValue(Group, ColorTranslator.FromHtml(Text), Nothing)
                Else
                    ' ChangeType parses Booleans as True or False and numbers with the invariant
                    ' culture. Bad text throws, which ends the whole load.
                    p.SetValue(Group, Convert.ChangeType(Text, p.PropertyType, Globalization.CultureInfo.InvariantCulture), Nothing)
                End If
            End If
        Next
    End Sub

    Private Sub WriteGroup(ByVal Group As Object, ByVal Node As XmlElement)
        For Each p As PropertyInfo In Values(Group)
            Dim Value As Object = p.GetValue(Group, Nothing)
            If isGroup(p.PropertyType) Then
                WriteGroup(Value, Child(Node, p.Name))
            ElseIf TypeOf Value Is Color Then
                ' Colours are written as HTML names or as #RRGGBB, the forms that FromHtml reads
                ' back.
                Node.SetAttribute(p.Name, ColorTranslator.ToHtml(Value))
            Else
                ' Enums become their member names and Booleans become True or False, matching what
                ' ReadGroup parses.
                Node.SetAttribute(p.Name, Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture))
            End If
        Next
    End Sub

    Private Function Child(ByVal Node As XmlElement, ByVal Name As String) As XmlElement
        ' Uses m_Doc, so Child works only after a Full load; SaveOptions checks for that first.
        If Node(Name) Is Nothing Then Node.AppendChild(m_Doc.CreateElement(Name))
        Return Node(Name)
    End Function
End Class
