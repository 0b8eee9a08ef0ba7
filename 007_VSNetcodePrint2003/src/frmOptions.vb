Option Compare Text

#Region "Imports"

Imports Microsoft.Win32
Imports System.Windows.Forms
Imports RegistrationCodeTextBox
Imports Belvenex.ColorPicker.ColorPicker
Imports VB = Microsoft.VisualBasic

#End Region

Friend Partial Class frmOptions
    Inherits System.Windows.Forms.Form

#Region "Controls"

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Removing it from a field breaks
    ''' every handler that names that field. Assigning a new object to the field moves those
    ''' handlers to the new object. Friend makes each control reachable from anywhere in the
    ''' assembly.
    ''' </summary>
    Friend WithEvents cmbPaperBins As System.Windows.Forms.ComboBox
    Friend WithEvents tbMain_CSharp_Indenting As System.Windows.Forms.TabPage
    Friend WithEvents tbMain_Dividers As System.Windows.Forms.TabPage
    Friend WithEvents tbMain_Fonts As System.Windows.Forms.TabPage
    Friend WithEvents optLineSpacingDouble As System.Windows.Forms.RadioButton
    Friend WithEvents tbMain_Line_Numbers As System.Windows.Forms.TabPage
    Friend WithEvents tbRightAlignBitmap As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' SelectedNode is Nothing while no node is selected.
    ''' </summary>
    Friend WithEvents trwOptions As System.Windows.Forms.TreeView
    Friend WithEvents optLineSpacing1Point5 As System.Windows.Forms.RadioButton
    Friend WithEvents txtbmformbitmapsdirectory As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The ctrlDecimal fields are read through Value. SaveControls passes columns, scale and line
    ''' step through CInt, which rounds to the nearest whole number with ties going to even (2.5
    ''' gives 2). It stores the four margins as they are.
    ''' </summary>
    Friend WithEvents txtBottomMargin As ctrlDecimal.ctrlDecimal
    Friend WithEvents txtColumns As ctrlDecimal.ctrlDecimal
    Friend WithEvents txtCoversheetFileName As System.Windows.Forms.TextBox
    Friend WithEvents txtLeftMargin As ctrlDecimal.ctrlDecimal
    Friend WithEvents txtLineNumberStep As ctrlDecimal.ctrlDecimal
    Friend WithEvents txtRightMargin As ctrlDecimal.ctrlDecimal
    Friend WithEvents txtScaleOutput As ctrlDecimal.ctrlDecimal
    Friend WithEvents txtTopMargin As ctrlDecimal.ctrlDecimal
    Friend WithEvents optLineSpacingPoint5 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Windows Forms can host an ActiveX control only on a single-threaded apartment thread, so
    ''' this form must be created on an STA thread.
    ''' </summary>
    Friend WithEvents vsPrinter As AxVSPrinter7Lib.AxVSPrinter
    ''' <summary>
    ''' Orientation is the position of the checked button: optPortraitOrientation is 0 and
    ''' optLandscapeOrientation is 1. LoadControls and SaveControls both list the two buttons in
    ''' that order.
    ''' </summary>
    Friend WithEvents optLandscapeOrientation As System.Windows.Forms.RadioButton
    Friend WithEvents grpMargins As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblMarginBottom As System.Windows.Forms.Label
    Friend WithEvents lblMarginLegt As System.Windows.Forms.Label
    Friend WithEvents lblMarginRight As System.Windows.Forms.Label
    Friend WithEvents lblMarginTop As System.Windows.Forms.Label
    Friend WithEvents grpDividerLineAttributes As System.Windows.Forms.GroupBox
    Friend WithEvents lblDividerColor As System.Windows.Forms.Label
    ''' <summary>
    ''' The line spacing buttons are listed as Point5, Single, 1Point5, Double in both LoadControls
    ''' and SaveControls. Saving turns a position p into 50 * (p + 1), and loading turns the value
    ''' back with integer division by 50 minus one.
    ''' </summary>
    Friend WithEvents optLineSpacingSingle As System.Windows.Forms.RadioButton
    Friend WithEvents lblLineThickness As System.Windows.Forms.Label
    ''' <summary>
    ''' The duplex buttons map position to stored value plus one, so Simplex is 1, Horizontal is 2
    ''' and Vertical is 3. Reordering them in either method changes what is saved.
    ''' </summary>
    Friend WithEvents optDuplexVertical As System.Windows.Forms.RadioButton
    Friend WithEvents cboDividerLines As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' LoadControls checks the Basic indent style button at position .BasicIndentStyle, in the
    ''' order None, Block, Smart. SaveControls does not read these buttons.
    ''' </summary>
    Friend WithEvents optBasicIndentStyleSmart As System.Windows.Forms.RadioButton
    Friend WithEvents optBasicIndentStyleBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optBasicIndentStyleNone As System.Windows.Forms.RadioButton
    Friend WithEvents grpBasicIndenting As System.Windows.Forms.GroupBox
    Friend WithEvents grpCSharpIndenting As System.Windows.Forms.GroupBox
    Friend WithEvents lblHeaderInstructions As System.Windows.Forms.Label
    Friend WithEvents optPortraitOrientation As System.Windows.Forms.RadioButton
    Friend WithEvents optDuplexSimplex As System.Windows.Forms.RadioButton
    Friend WithEvents optCSharpIndentStyleSmart As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optDuplexHorizontal As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Print quality is saved as -1 minus the button position, giving Draft -1, Low -2, Medium -3
    ''' and High -4. LoadControls applies the same formula to turn the value back into a position.
    ''' </summary>
    Friend WithEvents optPrintQualityDraft As System.Windows.Forms.RadioButton
    Friend WithEvents optCSharpIndentStyleBlock As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' lstDividerFor is filled with Procedures, Class Modules and Namespaces in that order. At the
    ''' end of LoadControls its selection is moved to -1 and then to 0, so the selection changes
    ''' even if the first entry was already selected.
    ''' </summary>
    Friend WithEvents lstDividerFor As System.Windows.Forms.ListBox
    Friend WithEvents optPrintQualityHigh As System.Windows.Forms.RadioButton
    Friend WithEvents optCSharpIndentStyleNone As System.Windows.Forms.RadioButton
    Friend WithEvents lblThickness As System.Windows.Forms.Label
    Friend WithEvents optPrintQualityLow As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' FileName holds a usable result only when ShowDialog returns DialogResult.OK. Cancelling
    ''' the dialog leaves FileName as it was before.
    ''' </summary>
    Friend WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tbMain_Header As System.Windows.Forms.TabPage
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents optPrintQualityMedium As System.Windows.Forms.RadioButton
    Friend WithEvents tbMain_Footer As System.Windows.Forms.TabPage
    Friend WithEvents lblScaleOutput As System.Windows.Forms.Label
    Friend WithEvents lblRightHeader As System.Windows.Forms.Label
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents lblPaperBin As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblMeasureIn As System.Windows.Forms.Label
    Friend WithEvents lblLineColor As System.Windows.Forms.Label
    Friend WithEvents lblLeftHeader As System.Windows.Forms.Label
    Friend WithEvents lblFontsfor As System.Windows.Forms.Label
    Friend WithEvents lblDividerFor As System.Windows.Forms.Label
    Friend WithEvents lblCoversheetFilename As System.Windows.Forms.Label
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents lblCenterHeader As System.Windows.Forms.Label
    Friend WithEvents lblBitmapsExtension As System.Windows.Forms.Label
    Friend WithEvents fraFooter As System.Windows.Forms.GroupBox
    Friend WithEvents lblBitmapsDirectory As System.Windows.Forms.Label
    Friend WithEvents lblAlignment As System.Windows.Forms.Label
    Friend WithEvents imgToolbar As System.Windows.Forms.ImageList
    Friend WithEvents imgPortraitOrientation As System.Windows.Forms.PictureBox
    Friend WithEvents imgLandscapeOrientation As System.Windows.Forms.PictureBox
    Friend WithEvents grpProcedures As System.Windows.Forms.GroupBox
    Friend WithEvents grpPrinter As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnDividerLine As System.Windows.Forms.RadioButton
    Friend WithEvents grpPaperSize As System.Windows.Forms.GroupBox
    Friend WithEvents grpPageLayout As System.Windows.Forms.GroupBox
    Friend WithEvents grpOrientation As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The six header and footer combos get the g_objOptions.Tags entries as choices. They are
    ''' loaded and saved through Text, so typed text that is not in the list is kept as it is.
    ''' </summary>
    Friend WithEvents cmbFooterCentre As System.Windows.Forms.ComboBox
    Friend WithEvents grpLineAttributes As System.Windows.Forms.GroupBox
    Friend WithEvents grpGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnDividerNone As System.Windows.Forms.RadioButton
    Friend WithEvents grpDividers As System.Windows.Forms.GroupBox
    Friend WithEvents fraScale As System.Windows.Forms.GroupBox
    Friend WithEvents fraQuality As System.Windows.Forms.GroupBox
    Friend WithEvents fraLineSpacing As System.Windows.Forms.GroupBox
    Friend WithEvents fraHeader As System.Windows.Forms.GroupBox
    Friend WithEvents fraFonts As System.Windows.Forms.GroupBox
    Friend WithEvents fraDuples As System.Windows.Forms.GroupBox
    Friend WithEvents fraBitmaps As System.Windows.Forms.GroupBox
    Friend WithEvents cmdResetDefaults As System.Windows.Forms.Button
    Friend WithEvents cmdCoversheetFileName As System.Windows.Forms.Button
    Friend WithEvents cmdbmFormBitmapDirectory As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while no entry is chosen, including
    ''' right after Items is cleared. Check for this before reading either.
    ''' </summary>
    Friend WithEvents cmbPaperSizes As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFooterLeft As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHeaderRight As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHeaderLeft As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each alignment button carries its alignment in Tag. LoadControls sets Pushed only on the
    ''' button whose Tag text equals .Bitmaps.Alignment and releases the others. Under Option
    ''' Compare Text that comparison ignores case.
    ''' </summary>
    Friend WithEvents tbAlignment As System.Windows.Forms.ToolBar
    Friend WithEvents cmbHeaderCentre As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    ''' <summary>
    ''' cmbDevice lists the names that vsPrinter reports. LoadControls selects the stored device
    ''' with FindStringExact, which gives -1 and no selection when the name is not listed.
    ''' SaveControls then leaves .Printer.Device unchanged.
    ''' </summary>
    Friend WithEvents cmbDevice As System.Windows.Forms.ComboBox
    Friend WithEvents lblRightFotter As System.Windows.Forms.Label
    Friend WithEvents tbMain_Basic_Indenting As System.Windows.Forms.TabPage
    Friend WithEvents chkPrintTOC As System.Windows.Forms.CheckBox
    Friend WithEvents tbMain As System.Windows.Forms.TabControl
    Friend WithEvents cmbFooterRight As System.Windows.Forms.ComboBox
    Friend WithEvents tbMain_Bitmaps As System.Windows.Forms.TabPage
    Friend WithEvents chkPrintGeneratedCode As System.Windows.Forms.CheckBox
    Friend WithEvents tbCenterAlignBitmap As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkPrintConnections As System.Windows.Forms.CheckBox
    Friend WithEvents lblLeftFooter As System.Windows.Forms.Label
    Friend WithEvents chkMonochromePrinting As System.Windows.Forms.CheckBox
    Friend WithEvents chkKeepProcLinesTogether As System.Windows.Forms.CheckBox
    Friend WithEvents chkbmIncludeFormBitmaps As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' cboMeasuringSystem holds only "Centimeters" and "Inches". The option is stored and found by
    ''' its text, not its position, so reordering the two strings does not change saved values.
    ''' </summary>
    Friend WithEvents cboMeasuringSystem As System.Windows.Forms.ComboBox
    Friend WithEvents lblCenterFooter As System.Windows.Forms.Label
    Friend WithEvents tbLeftAlignBitmap As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' cboLines and cboDividerLines hold boxed Integer items from 1 to 5, not strings. This is why
    ''' LoadControls looks up CInt(thickness) with IndexOf: a Short or String value would never
    ''' equal an Integer item and would return -1.
    ''' </summary>
    Friend WithEvents cboLines As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The font sizes are added as strings, unlike the thickness items, so they compare against
    ''' typed text.
    ''' </summary>
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboFontName As System.Windows.Forms.ComboBox
    Friend WithEvents cboBmFileExtensions As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Dispose releases this container, and whatever it holds, only when it is called with
    ''' disposing True and the container exists.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

#Region "Variables"

#Region "Default instance"

    ''' <summary>
    ''' Shared, so there is one reference for every frmOptions in the AppDomain. It is Nothing
    ''' until assigned, and whatever form it holds stays reachable until the field is
    ''' reassigned.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmOptions
    ''' <summary>
    ''' Also Shared, so this is one flag for the whole AppDomain, not one per form. It starts
    ''' False.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' This string does not follow the type name, so it must be edited by hand if the class is
    ''' renamed.
    ''' </summary>
    Private Const COMPONENT_NAME As String = "frmOptions"

#End Region

#Region "Instance specific"

    ''' <summary>
    ''' An array declared without bounds is Nothing until assigned, so check it before reading
    ''' Length or UBound.
    ''' </summary>
    Private m_PaperNames() As String          'List of papersizes
    ''' <summary>
    ''' Each entry is meant to match the m_PaperNames entry at the same index, so both arrays must
    ''' be kept the same length.
    ''' </summary>
    Private m_PaperBins() As String                          '+ the coresponding paperbin strings
    ''' <summary>
    ''' Microsoft.VisualBasic.Collection indexes from 1, not 0, and compares string keys without
    ''' regard to case. Add throws ArgumentException when a key is already present. The field is
    ''' Nothing until a Collection is created, so it must be created before the first Add.
    ''' </summary>
    Private m_FontKeys As VB.Collection
    Private m_LastFontName As String

    ''' <summary>
    ''' A Boolean field starts False, so all four loading flags read as not loading until code
    ''' sets them.
    ''' </summary>
    Private m_LoadingFont As Boolean
    ''' <summary>
    ''' m_LoadingOptions is True while InitializeComponent runs and while LoadControls sets controls
    ''' from the options. UpdatePreview returns at once while this flag, m_FormLoading or
    ''' m_UpdatePreview is set, so filling many controls does not redraw the preview once per
    ''' control.
    ''' </summary>
    Private m_LoadingOptions As Boolean
    ''' <summary>
    ''' m_FormLoading is True for the whole of InitialiseForm, including its LoadControls call and
    ''' the first tree selection. It is cleared in Finally, so it is reset even when filling fails.
    ''' </summary>
    Private m_FormLoading As Boolean
    Private m_LoadingDivider As Boolean
    ''' <summary>
    ''' Nothing until a node has been stored, so check it before use.
    ''' </summary>
    Private LastSelectedNode As TreeNode

    ''' <summary>
    ''' Starts False, like the loading flags above.
    ''' </summary>
    Private m_UpdatePreview As Boolean

#End Region

#End Region

#Region "Methods"

    Public Sub New()
        MyBase.New()
        ' InitializeComponent calls its parts 2 to 5 itself. The designer's values are not options.
        m_LoadingOptions = True
        InitializeComponent()
        ' The flag is cleared only after InitializeComponent returns normally. If
        ' InitializeComponent throws, New throws too and no form is returned.
        m_LoadingOptions = False
    End Sub

    ''' <summary>
    ''' disposing is False when the call comes from finalization. In that case only the base class
    ''' runs, and components is left alone.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Fills the navigation tree (one node per tab), the lists the pages choose from, and every
    ''' control from g_objOptions. Called once, right after the form is created.
    ''' </summary>
    Friend Sub InitialiseForm()
        Try
            ' The trace object gets this form's name and the method name, as in LoadControls and
            ' UpdatePreview.
            g_objTrace.SetContext(COMPONENT_NAME, "InitialiseForm")
            m_FormLoading = True
            Me.Text = g_ProductDisplayName & " Options"

            ' Nodes.Add(key, text) returns the new TreeNode, whose Tag is set to its TabPage so a
            ' node leads back to its page. The node key and text come from the page's Name and
            ' Text.
            For Each Page As TabPage In tbMain.TabPages
                trwOptions.Nodes.Add(Page.Name, Page.Text).Tag = Page
            Next

            ' The upper bound is NDevices - 1. When vsPrinter reports no devices the range is 0 To
            ' -1, the loop body never runs and cmbDevice stays empty.
            For i As Short = 0 To CShort(vsPrinter.NDevices - 1)
                cmbDevice.Items.Add(vsPrinter.get_Devices(i))
            Next
            ' Every PaperSizeSettings member is tried, and only those that get_PaperSizes reports
            ' True for are added. The shown text is the member name from its fourth character on,
            ' since Mid counts from 1. The ID is the member's numeric value as a string, for
            ' example "9" for a member whose value is 9; SelectID and SaveControls rely on that
            ' form.
            For Each Size As VSPrinter7Lib.PaperSizeSettings In [Enum].GetValues(GetType(VSPrinter7Lib.PaperSizeSettings))
                If vsPrinter.get_PaperSizes(Size) Then cmbPaperSizes.Items.Add(New clsMultipleValues(Mid(Size.ToString, 4), CStr(CInt(Size))))
            Next
            ' Paper bins are built the same way as paper sizes: trimmed name for display and
            ' numeric value as the string ID, kept only where get_PaperBins reports True.
            For Each Bin As VSPrinter7Lib.PaperBinSettings In [Enum].GetValues(GetType(VSPrinter7Lib.PaperBinSettings))
                If vsPrinter.get_PaperBins(Bin) Then cmbPaperBins.Items.Add(New clsMultipleValues(Mid(Bin.ToString, 4), CStr(CInt(Bin))))
            Next

            ' FontFamily.Families lists the font families installed on the machine, so this list
            ' differs between computers.
            For Each Family As FontFamily In FontFamily.Families
                cboFontName.Items.Add(Family.Name)
            Next
            For Each Size As Integer In New Integer() {6, 7, 8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 28, 36, 48, 72}
                cboFontSize.Items.Add(CStr(Size))
            Next
            For Thickness As Integer = 1 To 5
                cboLines.Items.Add(Thickness)
                cboDividerLines.Items.Add(Thickness)
            Next
            cboMeasuringSystem.Items.AddRange(New String() {"Centimeters", "Inches"})
            lstDividerFor.Items.AddRange(New String() {"Procedures", "Class Modules", "Namespaces"})
            ' Each of the six combos gets its own copy of the tag entries through AddRange.
            ' Tags.ToArray is called once per combo.
            For Each Combo As ComboBox In New ComboBox() {cmbHeaderLeft, cmbHeaderCentre, cmbHeaderRight, cmbFooterLeft, cmbFooterCentre, cmbFooterRight}
                Combo.Items.AddRange(g_objOptions.Tags.ToArray)
            Next

            ' LoadControls must come after every list is filled, because it selects entries by
            ' index, ID or text. Called earlier, each lookup would find nothing and leave the
            ' combos unselected.
            LoadControls()
            ' Selecting the first node happens last, while m_FormLoading is still True. If tbMain
            ' has no pages, Nodes(0) throws and the error goes to the Catch below.
            trwOptions.SelectedNode = trwOptions.Nodes(0)
        Catch ex As Exception
            ShowError(ex, "")
        Finally
            m_FormLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows g_objOptions in the controls. The indent, divider and font controls write their
    ''' options as they change; the rest are saved by OK.
    ''' </summary>
    Private Sub LoadControls()
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "LoadControls")
            ' The flag keeps UpdatePreview from drawing while controls are being set. Finally
            ' clears it even when a step below throws part way through.
            m_LoadingOptions = True
            With g_objOptions
                ' CheckIndex ignores a value with no matching button. In that case the buttons
                ' keep whatever check state they already had.
                CheckIndex(.PageLayout.Orientation, optPortraitOrientation, optLandscapeOrientation)

                chkBasicFormatSourceCode.Checked = .Indenting.Basic.FormatSourceCode
                chkHTMLFormatSourceCode.Checked = .Indenting.ASP.FormatSourceCode
                chkCSharpFormatSourceCode.Checked = .Indenting.CSharp.FormatSourceCode
                chkCSSFormatSourceCode.Checked = .Indenting.CSS.FormatSourceCode
                chkJSharpFormatSourceCode.Checked = .Indenting.JSharp.FormatSourceCode
                CheckIndex(.BasicIndentStyle, optBasicIndentStyleNone, optBasicIndentStyleBlock, optBasicIndentStyleSmart)
                CheckIndex(.HTMLIndentStyle, optHTMLIndentStyleNone, optHTMLIndentStyleBlock, optHTMLIndentStyleSmart)
                CheckIndex(.CSharpIndentStyle, optCSharpIndentStyleNone, optCSharpIndentStyleBlock, optCSharpIndentStyleSmart)
                CheckIndex(.CSSIndentStyle, optCSSIndentStyleNone, optCSSIndentStyleBlock, optCSSIndentStyleSmart)
                CheckIndex(.JSharpIndentStyle, optJSharpIndentStyleNone, optJSharpIndentStyleBlock, optJSharpIndentStyleSmart)
                txtBasicIndentSize.Value = .BasicIndentSize
                txtBasicTabSize.Value = .BasicTabSize
                txtHTMLIndentSize.Value = .HTMLIndentSize
                txtHTMLTabSize.Value = .HTMLTabSize
                txtCSharpIndentSize.Value = .CSharpIndentSize
                txtCSharpTabSize.Value = .CSharpTabSize
                txtCSSIndentSize.Value = .CSSIndentSize
                txtCSSTabSize.Value = .CSSTabSize
                txtJSharpIndentSize.Value = .JSharpIndentSize
                txtJSharpTabSize.Value = .JSharpTabSize

                chkPrintConnections.Checked = .General.PrintConnections
                ' IndexOf returns -1 when the stored thickness is outside 1 to 5, which leaves no
                ' selection. SaveControls then skips the thickness and keeps the stored value.
                cboLines.SelectedIndex = cboLines.Items.IndexOf(CInt(.ConnectingLines.Thickness))
                clrLines.Color = .ConnectingLines.Color

                cmbHeaderLeft.Text = .Header.Left
                cmbHeaderCentre.Text = .Header.Centre
                cmbHeaderRight.Text = .Header.Right
                cmbFooterLeft.Text = .Footer.Left
                cmbFooterCentre.Text = .Footer.Centre
                cmbFooterRight.Text = .Footer.Right

                cmbDevice.SelectedIndex = cmbDevice.FindStringExact(.Printer.Device)
                ' SelectID clears the selection first, so an ID with no matching entry leaves the
                ' combo with nothing selected rather than an old entry.
                SelectID(cmbPaperBins, .Printer.PaperBin)
                SelectID(cmbPaperSizes, .Printer.PaperSize)
                ' Duplex 1, 2 or 3 becomes position 0, 1 or 2. For example, a stored 2 checks
                ' optDuplexHorizontal.
                CheckIndex(.Printer.Duplex - 1, optDuplexSimplex, optDuplexHorizontal, optDuplexVertical)
                ' A stored print quality of -3 gives -1 - (-3) = 2, which checks
                ' optPrintQualityMedium. Values above -1 or below -4 give positions outside the
                ' list and check nothing.
                CheckIndex(-1 - .Printer.PrintQuality, optPrintQualityDraft, optPrintQualityLow, optPrintQualityMedium, optPrintQualityHigh)
                ' The checkbox shows the inverse of ColorMode: a checked Monochrome box means
                ' ColorMode is False.
                chkMonochromePrinting.Checked = Not .Printer.ColorMode

                txtCoversheetFileName.Text = .General.CoverSheetFileName
                txtWatermarkBitmapFile.Text = .General.WatermarkBitmapFile
                txtbmformbitmapsdirectory.Text = .Bitmaps.Directory
                For Each Button As ToolBarButton In tbAlignment.Buttons
                    Button.Pushed = (CStr(Button.Tag) = .Bitmaps.Alignment)
                Next

                chkUseEditorFonts.Checked = .General.UseEditorFonts
                chkHideASPNETFontItems.Checked = .General.HideASPNETFontItems
                ' FillFontList reads chkHideASPNETFontItems, so it must run after that box has
                ' been set from the options.
                FillFontList()

                chkPrintTOC.Checked = .General.PrintTOC
                chkPrintGeneratedCode.Checked = .General.PrintGeneratedCode
                chkKeepProcLinesTogether.Checked = .General.KeepProcLinesTogether
                chkOutputCodeInClosedOutlines.Checked = .General.OutputCodeInClosedOutlines
                CheckIndex(.General.PrintProcedureIndex, optIndexNone, optIndexEndOfProjectItem, optIndexEndOfProject, optIndexEndOfSolution)

                ' Integer division turns the stored spacing into a position. For example, 150 \ 50
                ' - 1 = 2 checks optLineSpacing1Point5. Only multiples of 50 from 50 to 200 come
                ' back unchanged through SaveControls.
                CheckIndex(.PageLayout.LineSpacing \ 50 - 1, optLineSpacingPoint5, optLineSpacingSingle, optLineSpacing1Point5, optLineSpacingDouble)
                txtColumns.Value = .PageLayout.Columns
                ' The ten page border buttons must be listed in the same order here and in
                ' SaveControls, because only the position is stored.
                CheckIndex(.PageLayout.PageBorder, optPageBorderNone, optPageBorderBottom, optPageBorderTop, optPageBorderTopBottom, optPageBorderBox, optPageBorderColumns, optPageBorderColTopBottom, optPageBorderAll, optPageBorderColTop, optPageBorderColBottom)
                txtScaleOutput.Value = .PageLayout.ScaleOutput
                txtTopMargin.Value = .PageLayout.MarginTop
                txtBottomMargin.Value = .PageLayout.MarginBottom
                txtLeftMargin.Value = .PageLayout.MarginLeft
                txtRightMargin.Value = .PageLayout.MarginRight
                ' FindStringExact ignores case. A stored text other than the two entries leaves
                ' nothing selected, and SaveControls then writes cboMeasuringSystem.Text back,
                ' which may be empty.
                cboMeasuringSystem.SelectedIndex = cboMeasuringSystem.FindStringExact(.PageLayout.MeasuringSystem)

                chkPrintLineNumbers.Checked = .LineNumbers.Print
                txtLineNumberStep.Value = .LineNumbers.LineStep
                ' The reset buttons run Never, StartOfPage, StartOfProcedure, StartOfProjectItem,
                ' matching positions 0 to 3 of ResetOn.
                CheckIndex(.LineNumbers.ResetOn, optResetLineNumbersNever, optResetLineNumbersStartOfPage, optResetLineNumbersStartOfProcedure, optResetLineNumbersStartOfProjectItem)

                txtExcludeFiles.Text = .ExcludeFiles
            End With
            ' This is outside the With block but still inside the loading flag, so the resulting
            ' selection change happens while UpdatePreview is blocked.
            lstDividerFor.SelectedIndex = -1
            lstDividerFor.SelectedIndex = 0
        Catch ex As Exception
            ShowError(ex, "")
        Finally
            m_LoadingOptions = False
        End Try
    End Sub

    ''' <summary>Writes the controls that OK saves into g_objOptions.</summary>
    Private Sub SaveControls()
        ' There is no Try here. An exception, for example from CInt, reaches the caller with the
        ' earlier assignments in this block already made.
        With g_objOptions
            ' CheckedIndex returns 0 when no button is checked, so an unchecked group saves the
            ' first choice, here portrait.
            .PageLayout.Orientation = CheckedIndex(optPortraitOrientation, optLandscapeOrientation)

            .Indenting.Basic.FormatSourceCode = chkBasicFormatSourceCode.Checked
            .Indenting.ASP.FormatSourceCode = chkHTMLFormatSourceCode.Checked
            .Indenting.CSharp.FormatSourceCode = chkCSharpFormatSourceCode.Checked
            .Indenting.CSS.FormatSourceCode = chkCSSFormatSourceCode.Checked
            .Indenting.JSharp.FormatSourceCode = chkJSharpFormatSourceCode.Checked

            .General.PrintConnections = chkPrintConnections.Checked
            ' Each guarded line writes only when its list has a selection, and otherwise keeps the
            ' stored value. This matches LoadControls, which leaves a list unselected when the
            ' stored value is not found.
            If cboLines.SelectedIndex >= 0 Then .ConnectingLines.Thickness = CInt(cboLines.SelectedItem)
            .ConnectingLines.Color = clrLines.Color

            .Header.Left = cmbHeaderLeft.Text
            .Header.Centre = cmbHeaderCentre.Text
            .Header.Right = cmbHeaderRight.Text
            .Footer.Left = cmbFooterLeft.Text
            .Footer.Centre = cmbFooterCentre.Text
            .Footer.Right = cmbFooterRight.Text

            If cmbDevice.SelectedIndex >= 0 Then .Printer.Device = cmbDevice.Text
            ' getID returns the numeric string built in InitialiseForm, and CInt turns it back
            ' into the enum value, for example "9" into 9.
            If cmbPaperBins.SelectedIndex >= 0 Then .Printer.PaperBin = CInt(CType(cmbPaperBins.SelectedItem, clsMultipleValues).getID)
            If cmbPaperSizes.SelectedIndex >= 0 Then .Printer.PaperSize = CInt(CType(cmbPaperSizes.SelectedItem, clsMultipleValues).getID)
            ' The position is shifted back by one, so checking Vertical, at position 2, saves 3.
            .Printer.Duplex = CheckedIndex(optDuplexSimplex, optDuplexHorizontal, optDuplexVertical) + 1
            ' Checking High, at position 3, saves -1 - 3 = -4.
            .Printer.PrintQuality = -1 - CheckedIndex(optPrintQualityDraft, optPrintQualityLow, optPrintQualityMedium, optPrintQualityHigh)
            .Printer.ColorMode = Not chkMonochromePrinting.Checked

            .General.CoverSheetFileName = txtCoversheetFileName.Text
            .General.WatermarkBitmapFile = txtWatermarkBitmapFile.Text
            .Bitmaps.Directory = txtbmformbitmapsdirectory.Text

            .General.UseEditorFonts = chkUseEditorFonts.Checked
            .General.HideASPNETFontItems = chkHideASPNETFontItems.Checked

            .General.PrintTOC = chkPrintTOC.Checked
            .General.PrintGeneratedCode = chkPrintGeneratedCode.Checked
            .General.KeepProcLinesTogether = chkKeepProcLinesTogether.Checked
            .General.OutputCodeInClosedOutlines = chkOutputCodeInClosedOutlines.Checked
            .General.PrintProcedureIndex = CheckedIndex(optIndexNone, optIndexEndOfProjectItem, optIndexEndOfProject, optIndexEndOfSolution)

            ' Checking Double, at position 3, saves 50 * 4 = 200, which LoadControls reads back as
            ' 200 \ 50 - 1 = 3.
            .PageLayout.LineSpacing = 50 * (CheckedIndex(optLineSpacingPoint5, optLineSpacingSingle, optLineSpacing1Point5, optLineSpacingDouble) + 1)
            .PageLayout.Columns = CInt(txtColumns.Value)
            .PageLayout.PageBorder = CheckedIndex(optPageBorderNone, optPageBorderBottom, optPageBorderTop, optPageBorderTopBottom, optPageBorderBox, optPageBorderColumns, optPageBorderColTopBottom, optPageBorderAll, optPageBorderColTop, optPageBorderColBottom)
            .PageLayout.ScaleOutput = CInt(txtScaleOutput.Value)
            .PageLayout.MarginTop = txtTopMargin.Value
            .PageLayout.MarginBottom = txtBottomMargin.Value
            .PageLayout.MarginLeft = txtLeftMargin.Value
            .PageLayout.MarginRight = txtRightMargin.Value
            ' The text is saved even when nothing is selected, so an empty string can be stored
            ' here.
            .PageLayout.MeasuringSystem = cboMeasuringSystem.Text

            .LineNumbers.Print = chkPrintLineNumbers.Checked
            .LineNumbers.LineStep = CInt(txtLineNumberStep.Value)
            .LineNumbers.ResetOn = CheckedIndex(optResetLineNumbersNever, optResetLineNumbersStartOfPage, optResetLineNumbersStartOfProcedure, optResetLineNumbersStartOfProjectItem)
            ' Reset and ResetOn both come from the same button group, in which Never sits at
            ' position 0.
            .LineNumbers.Reset = Not optResetLineNumbersNever.Checked

            .ExcludeFiles = txtExcludeFiles.Text
        End With
    End Sub

    ''' <summary>Position of the checked button among Buttons; 0 when none is checked.</summary>
    Private Function CheckedIndex(ByVal ParamArray Buttons() As RadioButton) As Integer
        ' The first checked button in argument order decides the result. For example, with Low
        ' checked among Draft, Low, Medium and High, the result is 1.
        For i As Integer = 0 To Buttons.Length - 1
            If Buttons(i).Checked Then Return i
        Next
        ' The result is also 0 when the call passes no buttons, since ParamArray then supplies an
        ' empty array.
        Return 0
    End Function

    Private Sub CheckIndex(ByVal Index As Integer, ByVal ParamArray Buttons() As RadioButton)
        ' Checking one RadioButton clears the others in the same container when AutoCheck is on,
        ' so only the chosen button is set here. A negative or too large Index changes nothing.
        If Index >= 0 And Index < Buttons.Length Then Buttons(Index).Checked = True
    End Sub

    Private Sub SelectID(ByVal Combo As ComboBox, ByVal ID As Integer)
        ' The selection is cleared before the scan, so an ID that matches nothing leaves the combo
        ' with nothing selected. If several items share the ID, the last one scanned stays
        ' selected.
        Combo.SelectedIndex = -1
        ' Each item is cast to clsMultipleValues by the typed loop variable, so any other kind of
        ' item in the combo throws InvalidCastException. The ID comparison is a string comparison
        ' under Option Compare Text.
        For Each Item As clsMultipleValues In Combo.Items
            If Item.getID = CStr(ID) Then Combo.SelectedItem = Item
        Next
    End Sub

    ''' <summary>One entry per font of g_ObjFonts in ID order, without the ASP.NET ones when hidden.</summary>
    Private Sub FillFontList()
        ' SortedList orders entries by key, here each font's ID, which gives the list its display
        ' order. Add throws ArgumentException if two fonts share an ID.
        Dim ByID As New SortedList
        For Each Key As String In g_ObjFonts.Keys
            ByID.Add(g_ObjFonts(Key).ID, g_ObjFonts(Key))
        Next
        ' The list is cleared first, so calling this again rebuilds it instead of adding
        ' duplicates.
        lstFontFor.Items.Clear()
        For Each Font As clsFont In ByID.Values
            ' A font is left out only when the hide box is checked and the font is an ASP.NET
            ' font. And evaluates both sides.
            If Not (chkHideASPNETFontItems.Checked And Font.ASPNETFont) Then
                ' The entry shows DisplayName and carries FontFor as its ID.
                lstFontFor.Items.Add(New clsMultipleValues(Font.DisplayName, Font.FontFor))
            End If
        Next
        ' Selecting the first entry gives the list a current font. An empty list keeps
        ' SelectedIndex at -1.
        If lstFontFor.Items.Count > 0 Then lstFontFor.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Draws a few lines of sample code on the form's own print control with the options as they
    ''' stand, through the code processor that prints the real output.
    ''' </summary>
    Private Sub UpdatePreview()
        Dim Sample() As String = {"' Adds two numbers", "Public Function Add(ByVal a As Integer, ByVal b As Integer) As Integer", _
            "    If a > 0 Then", "        Return a + b", "    End If", "    Return b", "End Function"}
        ' inHeader starts False, and the same variable is passed to every OutputBasicStatement
        ' call below.
        Dim inHeader As Boolean
        ' The code processor lets events through while it draws, so a change made meanwhile is not drawn.
        If m_FormLoading Or m_LoadingOptions Or m_UpdatePreview Then Exit Sub
        ' The flag is set before Try, so Finally always clears it, whether drawing succeeds or
        ' fails.
        m_UpdatePreview = True
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "UpdatePreview")
            ' The processor is given this form's vsPrinter, so the sample is drawn on it. StartDoc
            ' and EndDoc bracket each redraw.
            g_objCodeProcessor.InitialisePrinter(vsPrinter, False)
            vsPrinter.StartDoc()
            ' A divider is drawn above the sample only when the Procedures divider kind is a line,
            ' matching the stored divider choice.
            If g_objOptions.Dividers(enDividers.PROCEDURES).Kind = enDividerKind.DIVIDER_LINE Then
                g_objCodeProcessor.DrawDividerLine(enDividers.PROCEDURES, 1)
            End If
            For i As Integer = 0 To Sample.Length - 1
                ' Line numbers passed in start at 1 (i + 1). Each line is output as part of a
                ' function element, with its text passed twice.
                g_objCodeProcessor.OutputBasicStatement(i + 1, Sample(i), EnvDTE.vsCMElement.vsCMElementFunction, Sample(i), inHeader)
            Next
            vsPrinter.EndDoc()
        Catch ex As Exception
            ShowError(ex, "")
        Finally
            ' Clearing the flag in Finally means a failed draw does not block later previews.
            m_UpdatePreview = False
        End Try
    End Sub

#End Region
End Class
