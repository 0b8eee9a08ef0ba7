Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.cboBmFileExtensions = New System.Windows.Forms.ComboBox
        Me.cboFontName = New System.Windows.Forms.ComboBox
        Me.cboFontSize = New System.Windows.Forms.ComboBox
        Me.cboLines = New System.Windows.Forms.ComboBox
        Me.cboMeasuringSystem = New System.Windows.Forms.ComboBox
        Me.chkbmIncludeFormBitmaps = New System.Windows.Forms.CheckBox
        Me.chkKeepProcLinesTogether = New System.Windows.Forms.CheckBox
        Me.chkMonochromePrinting = New System.Windows.Forms.CheckBox
        Me.chkPrintConnections = New System.Windows.Forms.CheckBox
        Me.chkPrintGeneratedCode = New System.Windows.Forms.CheckBox
        Me.chkPrintLineNumbers = New System.Windows.Forms.CheckBox
        Me.chkPrintTOC = New System.Windows.Forms.CheckBox
        Me.cmbDevice = New System.Windows.Forms.ComboBox
        Me.cmbHeaderCentre = New System.Windows.Forms.ComboBox
        Me.cmbHeaderLeft = New System.Windows.Forms.ComboBox
        Me.cmbHeaderRight = New System.Windows.Forms.ComboBox
        Me.cmbPaperBins = New System.Windows.Forms.ComboBox
        Me.cmbPaperSizes = New System.Windows.Forms.ComboBox
        Me.cmdbmFormBitmapDirectory = New System.Windows.Forms.Button
        Me.cmdCoversheetFileName = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdResetDefaults = New System.Windows.Forms.Button
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog
        Me.fraBitmaps = New System.Windows.Forms.GroupBox
        Me.lblAlignment = New System.Windows.Forms.Label
        Me.tbAlignment = New System.Windows.Forms.ToolBar
        Me.tbLeftAlignBitmap = New System.Windows.Forms.ToolBarButton
        Me.tbCenterAlignBitmap = New System.Windows.Forms.ToolBarButton
        Me.tbRightAlignBitmap = New System.Windows.Forms.ToolBarButton
        Me.imgToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.txtbmformbitmapsdirectory = New System.Windows.Forms.TextBox
        Me.lblBitmapsExtension = New System.Windows.Forms.Label
        Me.lblBitmapsDirectory = New System.Windows.Forms.Label
        Me.fraDuples = New System.Windows.Forms.GroupBox
        Me.optDuplexVertical = New System.Windows.Forms.RadioButton
        Me.optDuplexHorizontal = New System.Windows.Forms.RadioButton
        Me.optDuplexSimplex = New System.Windows.Forms.RadioButton
        Me.fraFonts = New System.Windows.Forms.GroupBox
        Me.chkHideASPNETFontItems = New System.Windows.Forms.CheckBox
        Me.clrFonts = New Belvenex.ColorPicker.ColorPicker
        Me.chkUseEditorFonts = New System.Windows.Forms.CheckBox
        Me.lblColor = New System.Windows.Forms.Label
        Me.pnlFontButtons = New System.Windows.Forms.Panel
        Me.tbFontAttributes = New System.Windows.Forms.ToolBar
        Me.tbrBold = New System.Windows.Forms.ToolBarButton
        Me.tbrItalic = New System.Windows.Forms.ToolBarButton
        Me.tbrUnderline = New System.Windows.Forms.ToolBarButton
        Me.lstFontFor = New System.Windows.Forms.ListBox
        Me.lblSize = New System.Windows.Forms.Label
        Me.lblFontsfor = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.fraHeader = New System.Windows.Forms.GroupBox
        Me.lblRightHeader = New System.Windows.Forms.Label
        Me.lblCenterHeader = New System.Windows.Forms.Label
        Me.lblLeftHeader = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fraLineSpacing = New System.Windows.Forms.GroupBox
        Me.optLineSpacingPoint5 = New System.Windows.Forms.RadioButton
        Me.optLineSpacingDouble = New System.Windows.Forms.RadioButton
        Me.optLineSpacing1Point5 = New System.Windows.Forms.RadioButton
        Me.optLineSpacingSingle = New System.Windows.Forms.RadioButton
        Me.fraQuality = New System.Windows.Forms.GroupBox
        Me.optPrintQualityHigh = New System.Windows.Forms.RadioButton
        Me.optPrintQualityMedium = New System.Windows.Forms.RadioButton
        Me.optPrintQualityLow = New System.Windows.Forms.RadioButton
        Me.optPrintQualityDraft = New System.Windows.Forms.RadioButton
        Me.fraScale = New System.Windows.Forms.GroupBox
        Me.lblPaperBin = New System.Windows.Forms.Label
        Me.ScalePercent = New System.Windows.Forms.Label
        Me.txtScaleOutput = New ctrlDecimal.ctrlDecimal
        Me.lblScaleOutput = New System.Windows.Forms.Label
        Me.grpDividers = New System.Windows.Forms.GroupBox
        Me.lblDividerFor = New System.Windows.Forms.Label
        Me.rbtnDividerLine = New System.Windows.Forms.RadioButton
        Me.rbtnDividerNone = New System.Windows.Forms.RadioButton
        Me.lstDividerFor = New System.Windows.Forms.ListBox
        Me.grpDividerLineAttributes = New System.Windows.Forms.GroupBox
        Me.clrDividerLine = New Belvenex.ColorPicker.ColorPicker
        Me.lblDividerColor = New System.Windows.Forms.Label
        Me.lblLineThickness = New System.Windows.Forms.Label
        Me.cboDividerLines = New System.Windows.Forms.ComboBox
        Me.grpGeneral = New System.Windows.Forms.GroupBox
        Me.txtLineNumberStep = New ctrlDecimal.ctrlDecimal
        Me.lblLineInterval = New System.Windows.Forms.Label
        Me.grpResetLineNumbers = New System.Windows.Forms.GroupBox
        Me.optResetLineNumbersStartOfProjectItem = New System.Windows.Forms.RadioButton
        Me.optResetLineNumbersStartOfPage = New System.Windows.Forms.RadioButton
        Me.optResetLineNumbersStartOfProcedure = New System.Windows.Forms.RadioButton
        Me.optResetLineNumbersNever = New System.Windows.Forms.RadioButton
        Me.grpLineAttributes = New System.Windows.Forms.GroupBox
        Me.clrLines = New Belvenex.ColorPicker.ColorPicker
        Me.lblLineColor = New System.Windows.Forms.Label
        Me.lblThickness = New System.Windows.Forms.Label
        Me.grpOrientation = New System.Windows.Forms.GroupBox
        Me.optPortraitOrientation = New System.Windows.Forms.RadioButton
        Me.optLandscapeOrientation = New System.Windows.Forms.RadioButton
        Me.imgPortraitOrientation = New System.Windows.Forms.PictureBox
        Me.imgLandscapeOrientation = New System.Windows.Forms.PictureBox
        Me.grpPageLayout = New System.Windows.Forms.GroupBox
        Me.optPageBorderColBottom = New System.Windows.Forms.RadioButton
        Me.optPageBorderColTop = New System.Windows.Forms.RadioButton
        Me.optPageBorderAll = New System.Windows.Forms.RadioButton
        Me.optPageBorderColTopBottom = New System.Windows.Forms.RadioButton
        Me.optPageBorderColumns = New System.Windows.Forms.RadioButton
        Me.optPageBorderBox = New System.Windows.Forms.RadioButton
        Me.optPageBorderTopBottom = New System.Windows.Forms.RadioButton
        Me.optPageBorderTop = New System.Windows.Forms.RadioButton
        Me.optPageBorderBottom = New System.Windows.Forms.RadioButton
        Me.optPageBorderNone = New System.Windows.Forms.RadioButton
        Me.lblColumns = New System.Windows.Forms.Label
        Me.txtColumns = New ctrlDecimal.ctrlDecimal
        Me.grpPaperSize = New System.Windows.Forms.GroupBox
        Me.grpPrinter = New System.Windows.Forms.GroupBox
        Me.vsPrinter = New AxVSPrinter7Lib.AxVSPrinter
        Me.grpProcedures = New System.Windows.Forms.GroupBox
        Me.chkOutputCodeInClosedOutlines = New System.Windows.Forms.CheckBox
        Me.grpProduceIndex = New System.Windows.Forms.GroupBox
        Me.optIndexEndOfSolution = New System.Windows.Forms.RadioButton
        Me.optIndexEndOfProject = New System.Windows.Forms.RadioButton
        Me.optIndexEndOfProjectItem = New System.Windows.Forms.RadioButton
        Me.optIndexNone = New System.Windows.Forms.RadioButton
        Me.lblCoversheetFilename = New System.Windows.Forms.Label
        Me.txtCoversheetFileName = New System.Windows.Forms.TextBox
        Me.grpBasicIndenting = New System.Windows.Forms.GroupBox
        Me.chkBasicFormatSourceCode = New System.Windows.Forms.CheckBox
        Me.grpBasicIndentingCurrentSettings = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.optBasicIndentStyleBlock = New System.Windows.Forms.RadioButton
        Me.optBasicIndentStyleNone = New System.Windows.Forms.RadioButton
        Me.optBasicIndentStyleSmart = New System.Windows.Forms.RadioButton
        Me.txtBasicTabSize = New System.Windows.Forms.NumericUpDown
        Me.txtBasicIndentSize = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblMeasureIn = New System.Windows.Forms.Label
        Me.lblPercent = New System.Windows.Forms.Label
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.stMain = New System.Windows.Forms.StatusBar
        Me.progress = New System.Windows.Forms.StatusBarPanel
        Me.tbMain = New System.Windows.Forms.TabControl
        Me.tbMain_Page_Orientation = New System.Windows.Forms.TabPage
        Me.tbMain_Basic_Indenting = New System.Windows.Forms.TabPage
        Me.tbMain_HTML_Indenting = New System.Windows.Forms.TabPage
        Me.grpHTMLIndenting = New System.Windows.Forms.GroupBox
        Me.grpHTMLIndentSettings = New System.Windows.Forms.GroupBox
        Me.txtHTMLIndentSize = New System.Windows.Forms.NumericUpDown
        Me.txtHTMLTabSize = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.optHTMLIndentStyleNone = New System.Windows.Forms.RadioButton
        Me.optHTMLIndentStyleBlock = New System.Windows.Forms.RadioButton
        Me.optHTMLIndentStyleSmart = New System.Windows.Forms.RadioButton
        Me.chkHTMLFormatSourceCode = New System.Windows.Forms.CheckBox
        Me.tbMain_CSharp_Indenting = New System.Windows.Forms.TabPage
        Me.grpCSharpIndenting = New System.Windows.Forms.GroupBox
        Me.grpCSharpIndentSettings = New System.Windows.Forms.GroupBox
        Me.txtCSharpTabSize = New System.Windows.Forms.NumericUpDown
        Me.txtCSharpIndentSize = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.optCSharpIndentStyleNone = New System.Windows.Forms.RadioButton
        Me.optCSharpIndentStyleBlock = New System.Windows.Forms.RadioButton
        Me.optCSharpIndentStyleSmart = New System.Windows.Forms.RadioButton
        Me.chkCSharpFormatSourceCode = New System.Windows.Forms.CheckBox
        Me.tbMain_CSS_Indenting = New System.Windows.Forms.TabPage
        Me.grpCSSIndenting = New System.Windows.Forms.GroupBox
        Me.grpCSSIndentSettings = New System.Windows.Forms.GroupBox
        Me.txtCSSTabSize = New System.Windows.Forms.NumericUpDown
        Me.txtCSSIndentSize = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.optCSSIndentStyleNone = New System.Windows.Forms.RadioButton
        Me.optCSSIndentStyleBlock = New System.Windows.Forms.RadioButton
        Me.optCSSIndentStyleSmart = New System.Windows.Forms.RadioButton
        Me.chkCSSFormatSourceCode = New System.Windows.Forms.CheckBox
        Me.tbMain_JSharp_Indenting = New System.Windows.Forms.TabPage
        Me.grpJSharpIndenting = New System.Windows.Forms.GroupBox
        Me.grpJSharpIndentingCurrentSettings = New System.Windows.Forms.GroupBox
        Me.txtJSharpTabSize = New System.Windows.Forms.NumericUpDown
        Me.txtJSharpIndentSize = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.optJSharpIndentStyleSmart = New System.Windows.Forms.RadioButton
        Me.optJSharpIndentStyleBlock = New System.Windows.Forms.RadioButton
        Me.optJSharpIndentStyleNone = New System.Windows.Forms.RadioButton
        Me.chkJSharpFormatSourceCode = New System.Windows.Forms.CheckBox
        Me.tbMain_Connecting_Lines = New System.Windows.Forms.TabPage
        Me.tbMain_Header = New System.Windows.Forms.TabPage
        Me.tbMain_Paper_bin = New System.Windows.Forms.TabPage
        Me.tbMain_Coversheet = New System.Windows.Forms.TabPage
        Me.grpCoversheet = New System.Windows.Forms.GroupBox
        Me.tbMain_Dividers = New System.Windows.Forms.TabPage
        Me.tbMain_Bitmaps = New System.Windows.Forms.TabPage
        Me.tbMain_Footer = New System.Windows.Forms.TabPage
        Me.fraFooter = New System.Windows.Forms.GroupBox
        Me.cmbFooterCentre = New System.Windows.Forms.ComboBox
        Me.cmbFooterLeft = New System.Windows.Forms.ComboBox
        Me.cmbFooterRight = New System.Windows.Forms.ComboBox
        Me.lblCenterFooter = New System.Windows.Forms.Label
        Me.lblLeftFooter = New System.Windows.Forms.Label
        Me.lblRightFotter = New System.Windows.Forms.Label
        Me.lblHeaderInstructions = New System.Windows.Forms.Label
        Me.tbMain_Paper_Size = New System.Windows.Forms.TabPage
        Me.tbMain_Duplex_Printing = New System.Windows.Forms.TabPage
        Me.tbMain_Print_Quality = New System.Windows.Forms.TabPage
        Me.tbMain_Fonts = New System.Windows.Forms.TabPage
        Me.tbMain_Misc = New System.Windows.Forms.TabPage
        Me.tbMain_Line_Spacing = New System.Windows.Forms.TabPage
        Me.tbMain_Watermark = New System.Windows.Forms.TabPage
        Me.grpWatermarks = New System.Windows.Forms.GroupBox
        Me.lblWatermarkBitmapFilename = New System.Windows.Forms.Label
        Me.txtWatermarkBitmapFile = New System.Windows.Forms.TextBox
        Me.cmdWatermarkBitmapFile = New System.Windows.Forms.Button
        Me.tbMain_Columns = New System.Windows.Forms.TabPage
        Me.grpColumns = New System.Windows.Forms.GroupBox
        Me.tbMain_Page_Borders = New System.Windows.Forms.TabPage
        Me.tbMain_Scale_Output = New System.Windows.Forms.TabPage
        Me.grpScaleOutput = New System.Windows.Forms.GroupBox
        Me.tbMain_Line_Numbers = New System.Windows.Forms.TabPage
        Me.tbMain_PageMargins = New System.Windows.Forms.TabPage
        Me.grpMargins = New System.Windows.Forms.GroupBox
        Me.txtBottomMargin = New ctrlDecimal.ctrlDecimal
        Me.txtRightMargin = New ctrlDecimal.ctrlDecimal
        Me.txtLeftMargin = New ctrlDecimal.ctrlDecimal
        Me.txtTopMargin = New ctrlDecimal.ctrlDecimal
        Me.lblMarginBottom = New System.Windows.Forms.Label
        Me.lblMarginLegt = New System.Windows.Forms.Label
        Me.lblMarginRight = New System.Windows.Forms.Label
        Me.lblMarginTop = New System.Windows.Forms.Label
        Me.tbMain_ExcludeFiles = New System.Windows.Forms.TabPage
        Me.grpExcludePattern = New System.Windows.Forms.GroupBox
        Me.rtfExcludeFiles = New System.Windows.Forms.RichTextBox
        Me.txtExcludeFiles = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.trwOptions = New System.Windows.Forms.TreeView
        Me.imgOptions = New System.Windows.Forms.ImageList(Me.components)
        Me.grpPreview = New System.Windows.Forms.GroupBox
        Me.dlgBrowseFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraBitmaps.SuspendLayout()
        Me.fraDuples.SuspendLayout()
        Me.fraFonts.SuspendLayout()
        Me.pnlFontButtons.SuspendLayout()
        Me.fraHeader.SuspendLayout()
        Me.fraLineSpacing.SuspendLayout()
        Me.fraQuality.SuspendLayout()
        Me.fraScale.SuspendLayout()
        Me.grpDividers.SuspendLayout()
        Me.grpDividerLineAttributes.SuspendLayout()
        Me.grpGeneral.SuspendLayout()
        Me.grpResetLineNumbers.SuspendLayout()
        Me.grpLineAttributes.SuspendLayout()
        Me.grpOrientation.SuspendLayout()
        Me.grpPageLayout.SuspendLayout()
        Me.grpPaperSize.SuspendLayout()
        Me.grpPrinter.SuspendLayout()
        CType(Me.vsPrinter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProcedures.SuspendLayout()
        Me.grpProduceIndex.SuspendLayout()
        Me.grpBasicIndenting.SuspendLayout()
        Me.grpBasicIndentingCurrentSettings.SuspendLayout()
        CType(Me.txtBasicTabSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicIndentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        CType(Me.progress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbMain.SuspendLayout()
        Me.tbMain_Page_Orientation.SuspendLayout()
        Me.tbMain_Basic_Indenting.SuspendLayout()
        Me.tbMain_HTML_Indenting.SuspendLayout()
        Me.grpHTMLIndenting.SuspendLayout()
        Me.grpHTMLIndentSettings.SuspendLayout()
        CType(Me.txtHTMLIndentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHTMLTabSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbMain_CSharp_Indenting.SuspendLayout()
        Me.grpCSharpIndenting.SuspendLayout()
        Me.grpCSharpIndentSettings.SuspendLayout()
        CType(Me.txtCSharpTabSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCSharpIndentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbMain_CSS_Indenting.SuspendLayout()
        Me.grpCSSIndenting.SuspendLayout()
        Me.grpCSSIndentSettings.SuspendLayout()
        CType(Me.txtCSSTabSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCSSIndentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbMain_JSharp_Indenting.SuspendLayout()
        Me.grpJSharpIndenting.SuspendLayout()
        Me.grpJSharpIndentingCurrentSettings.SuspendLayout()
        CType(Me.txtJSharpTabSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJSharpIndentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbMain_Connecting_Lines.SuspendLayout()
        Me.tbMain_Header.SuspendLayout()
        Me.tbMain_Paper_bin.SuspendLayout()
        Me.tbMain_Coversheet.SuspendLayout()
        Me.grpCoversheet.SuspendLayout()
        Me.tbMain_Dividers.SuspendLayout()
        Me.tbMain_Bitmaps.SuspendLayout()
        Me.tbMain_Footer.SuspendLayout()
        Me.fraFooter.SuspendLayout()
        Me.tbMain_Paper_Size.SuspendLayout()
        Me.tbMain_Duplex_Printing.SuspendLayout()
        Me.tbMain_Print_Quality.SuspendLayout()
        Me.tbMain_Fonts.SuspendLayout()
        Me.tbMain_Misc.SuspendLayout()
        Me.tbMain_Line_Spacing.SuspendLayout()
        Me.tbMain_Watermark.SuspendLayout()
        Me.grpWatermarks.SuspendLayout()
        Me.tbMain_Columns.SuspendLayout()
        Me.grpColumns.SuspendLayout()
        Me.tbMain_Page_Borders.SuspendLayout()
        Me.tbMain_Scale_Output.SuspendLayout()
        Me.grpScaleOutput.SuspendLayout()
        Me.tbMain_Line_Numbers.SuspendLayout()
        Me.tbMain_PageMargins.SuspendLayout()
        Me.grpMargins.SuspendLayout()
        Me.tbMain_ExcludeFiles.SuspendLayout()
        Me.grpExcludePattern.SuspendLayout()
        Me.grpPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboBmFileExtensions
        '
        Me.cboBmFileExtensions.BackColor = System.Drawing.SystemColors.Window
        Me.cboBmFileExtensions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBmFileExtensions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBmFileExtensions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBmFileExtensions.Location = New System.Drawing.Point(40, 230)
        Me.cboBmFileExtensions.Name = "cboBmFileExtensions"
        Me.cboBmFileExtensions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBmFileExtensions.Size = New System.Drawing.Size(76, 21)
        Me.cboBmFileExtensions.Sorted = True
        Me.cboBmFileExtensions.TabIndex = 2
        Me.cboBmFileExtensions.Visible = False
        '
        'cboFontName
        '
        Me.cboFontName.BackColor = System.Drawing.SystemColors.Window
        Me.cboFontName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFontName.Location = New System.Drawing.Point(50, 141)
        Me.cboFontName.Name = "cboFontName"
        Me.cboFontName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFontName.Size = New System.Drawing.Size(180, 21)
        Me.cboFontName.Sorted = True
        Me.cboFontName.TabIndex = 1
        '
        'cboFontSize
        '
        Me.cboFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFontSize.Location = New System.Drawing.Point(50, 165)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFontSize.Size = New System.Drawing.Size(72, 21)
        Me.cboFontSize.TabIndex = 2
        '
        'cboLines
        '
        Me.cboLines.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboLines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLines.Location = New System.Drawing.Point(102, 44)
        Me.cboLines.Name = "cboLines"
        Me.cboLines.Size = New System.Drawing.Size(134, 21)
        Me.cboLines.TabIndex = 3
        '
        'cboMeasuringSystem
        '
        Me.cboMeasuringSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeasuringSystem.ItemHeight = 13
        Me.cboMeasuringSystem.Location = New System.Drawing.Point(73, 20)
        Me.cboMeasuringSystem.Name = "cboMeasuringSystem"
        Me.cboMeasuringSystem.Size = New System.Drawing.Size(149, 21)
        Me.cboMeasuringSystem.Sorted = True
        Me.cboMeasuringSystem.TabIndex = 0
        '
        'chkbmIncludeFormBitmaps
        '
        Me.chkbmIncludeFormBitmaps.BackColor = System.Drawing.SystemColors.Control
        Me.chkbmIncludeFormBitmaps.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkbmIncludeFormBitmaps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkbmIncludeFormBitmaps.Location = New System.Drawing.Point(8, 163)
        Me.chkbmIncludeFormBitmaps.Name = "chkbmIncludeFormBitmaps"
        Me.chkbmIncludeFormBitmaps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkbmIncludeFormBitmaps.Size = New System.Drawing.Size(198, 21)
        Me.chkbmIncludeFormBitmaps.TabIndex = 6
        Me.chkbmIncludeFormBitmaps.Text = "Include Form bitmap files"
        Me.chkbmIncludeFormBitmaps.Visible = False
        '
        'chkKeepProcLinesTogether
        '
        Me.chkKeepProcLinesTogether.BackColor = System.Drawing.SystemColors.Control
        Me.chkKeepProcLinesTogether.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKeepProcLinesTogether.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKeepProcLinesTogether.Location = New System.Drawing.Point(10, 130)
        Me.chkKeepProcLinesTogether.Name = "chkKeepProcLinesTogether"
        Me.chkKeepProcLinesTogether.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKeepProcLinesTogether.Size = New System.Drawing.Size(228, 20)
        Me.chkKeepProcLinesTogether.TabIndex = 1
        Me.chkKeepProcLinesTogether.Text = "Keep procedure lines together"
        '
        'chkMonochromePrinting
        '
        Me.chkMonochromePrinting.BackColor = System.Drawing.SystemColors.Control
        Me.chkMonochromePrinting.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMonochromePrinting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMonochromePrinting.Location = New System.Drawing.Point(48, 239)
        Me.chkMonochromePrinting.Name = "chkMonochromePrinting"
        Me.chkMonochromePrinting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMonochromePrinting.Size = New System.Drawing.Size(194, 18)
        Me.chkMonochromePrinting.TabIndex = 7
        Me.chkMonochromePrinting.Text = "Monochrome Printing"
        '
        'chkPrintConnections
        '
        Me.chkPrintConnections.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrintConnections.Checked = True
        Me.chkPrintConnections.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintConnections.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintConnections.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintConnections.Location = New System.Drawing.Point(12, 22)
        Me.chkPrintConnections.Name = "chkPrintConnections"
        Me.chkPrintConnections.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintConnections.Size = New System.Drawing.Size(210, 17)
        Me.chkPrintConnections.TabIndex = 2
        Me.chkPrintConnections.Text = "Draw connecting lines"
        '
        'chkPrintGeneratedCode
        '
        Me.chkPrintGeneratedCode.Location = New System.Drawing.Point(10, 172)
        Me.chkPrintGeneratedCode.Name = "chkPrintGeneratedCode"
        Me.chkPrintGeneratedCode.Size = New System.Drawing.Size(228, 20)
        Me.chkPrintGeneratedCode.TabIndex = 117
        Me.chkPrintGeneratedCode.Text = "Output Windows generated code"
        '
        'chkPrintLineNumbers
        '
        Me.chkPrintLineNumbers.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrintLineNumbers.Checked = True
        Me.chkPrintLineNumbers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintLineNumbers.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintLineNumbers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintLineNumbers.Location = New System.Drawing.Point(12, 23)
        Me.chkPrintLineNumbers.Name = "chkPrintLineNumbers"
        Me.chkPrintLineNumbers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintLineNumbers.Size = New System.Drawing.Size(214, 17)
        Me.chkPrintLineNumbers.TabIndex = 0
        Me.chkPrintLineNumbers.Text = "Output line numbers"
        '
        'chkPrintTOC
        '
        Me.chkPrintTOC.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrintTOC.Checked = True
        Me.chkPrintTOC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintTOC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintTOC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintTOC.Location = New System.Drawing.Point(10, 151)
        Me.chkPrintTOC.Name = "chkPrintTOC"
        Me.chkPrintTOC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintTOC.Size = New System.Drawing.Size(228, 20)
        Me.chkPrintTOC.TabIndex = 3
        Me.chkPrintTOC.Text = "Output Table of Contents (TOC)"
        '
        'cmbDevice
        '
        Me.cmbDevice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDevice.ItemHeight = 13
        Me.cmbDevice.Location = New System.Drawing.Point(12, 16)
        Me.cmbDevice.Name = "cmbDevice"
        Me.cmbDevice.Size = New System.Drawing.Size(396, 21)
        Me.cmbDevice.TabIndex = 0
        '
        'cmbHeaderCentre
        '
        Me.cmbHeaderCentre.BackColor = System.Drawing.SystemColors.Window
        Me.cmbHeaderCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbHeaderCentre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbHeaderCentre.Location = New System.Drawing.Point(46, 44)
        Me.cmbHeaderCentre.Name = "cmbHeaderCentre"
        Me.cmbHeaderCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbHeaderCentre.Size = New System.Drawing.Size(172, 21)
        Me.cmbHeaderCentre.TabIndex = 1
        Me.cmbHeaderCentre.Text = "cmbHeaderCentre"
        '
        'cmbHeaderLeft
        '
        Me.cmbHeaderLeft.BackColor = System.Drawing.SystemColors.Window
        Me.cmbHeaderLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbHeaderLeft.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbHeaderLeft.Location = New System.Drawing.Point(46, 20)
        Me.cmbHeaderLeft.Name = "cmbHeaderLeft"
        Me.cmbHeaderLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbHeaderLeft.Size = New System.Drawing.Size(172, 21)
        Me.cmbHeaderLeft.Sorted = True
        Me.cmbHeaderLeft.TabIndex = 0
        '
        'cmbHeaderRight
        '
        Me.cmbHeaderRight.BackColor = System.Drawing.SystemColors.Window
        Me.cmbHeaderRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbHeaderRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbHeaderRight.Location = New System.Drawing.Point(46, 68)
        Me.cmbHeaderRight.Name = "cmbHeaderRight"
        Me.cmbHeaderRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbHeaderRight.Size = New System.Drawing.Size(172, 21)
        Me.cmbHeaderRight.Sorted = True
        Me.cmbHeaderRight.TabIndex = 2
        Me.cmbHeaderRight.Text = "cmbHeaderRight"
        '
        'cmbPaperBins
        '
        Me.cmbPaperBins.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPaperBins.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPaperBins.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaperBins.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPaperBins.Location = New System.Drawing.Point(70, 32)
        Me.cmbPaperBins.Name = "cmbPaperBins"
        Me.cmbPaperBins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPaperBins.Size = New System.Drawing.Size(152, 21)
        Me.cmbPaperBins.Sorted = True
        Me.cmbPaperBins.TabIndex = 1
        '
        'cmbPaperSizes
        '
        Me.cmbPaperSizes.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPaperSizes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPaperSizes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaperSizes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPaperSizes.ItemHeight = 13
        Me.cmbPaperSizes.Location = New System.Drawing.Point(8, 23)
        Me.cmbPaperSizes.Name = "cmbPaperSizes"
        Me.cmbPaperSizes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPaperSizes.Size = New System.Drawing.Size(216, 21)
        Me.cmbPaperSizes.TabIndex = 0
        '
        'cmdbmFormBitmapDirectory
        '
        Me.cmdbmFormBitmapDirectory.BackColor = System.Drawing.SystemColors.Control
        Me.cmdbmFormBitmapDirectory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdbmFormBitmapDirectory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdbmFormBitmapDirectory.Location = New System.Drawing.Point(208, 38)
        Me.cmdbmFormBitmapDirectory.Name = "cmdbmFormBitmapDirectory"
        Me.cmdbmFormBitmapDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdbmFormBitmapDirectory.Size = New System.Drawing.Size(20, 20)
        Me.cmdbmFormBitmapDirectory.TabIndex = 1
        Me.cmdbmFormBitmapDirectory.Text = "..."
        '
        'cmdCoversheetFileName
        '
        Me.cmdCoversheetFileName.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCoversheetFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCoversheetFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCoversheetFileName.Location = New System.Drawing.Point(204, 44)
        Me.cmdCoversheetFileName.Name = "cmdCoversheetFileName"
        Me.cmdCoversheetFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCoversheetFileName.Size = New System.Drawing.Size(21, 21)
        Me.cmdCoversheetFileName.TabIndex = 112
        Me.cmdCoversheetFileName.Text = "..."
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Location = New System.Drawing.Point(582, 6)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 22)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'cmdResetDefaults
        '
        Me.cmdResetDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResetDefaults.Location = New System.Drawing.Point(8, 6)
        Me.cmdResetDefaults.Name = "cmdResetDefaults"
        Me.cmdResetDefaults.Size = New System.Drawing.Size(134, 22)
        Me.cmdResetDefaults.TabIndex = 3
        Me.cmdResetDefaults.Text = "Reset Default Settings"
        '
        'fraBitmaps
        '
        Me.fraBitmaps.BackColor = System.Drawing.SystemColors.Control
        Me.fraBitmaps.Controls.Add(Me.lblAlignment)
        Me.fraBitmaps.Controls.Add(Me.tbAlignment)
        Me.fraBitmaps.Controls.Add(Me.cboBmFileExtensions)
        Me.fraBitmaps.Controls.Add(Me.cmdbmFormBitmapDirectory)
        Me.fraBitmaps.Controls.Add(Me.txtbmformbitmapsdirectory)
        Me.fraBitmaps.Controls.Add(Me.chkbmIncludeFormBitmaps)
        Me.fraBitmaps.Controls.Add(Me.lblBitmapsExtension)
        Me.fraBitmaps.Controls.Add(Me.lblBitmapsDirectory)
        Me.fraBitmaps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraBitmaps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBitmaps.Location = New System.Drawing.Point(0, 0)
        Me.fraBitmaps.Name = "fraBitmaps"
        Me.fraBitmaps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBitmaps.Size = New System.Drawing.Size(246, 228)
        Me.fraBitmaps.TabIndex = 111
        Me.fraBitmaps.TabStop = False
        Me.fraBitmaps.Text = "Bitmaps:"
        '
        'lblAlignment
        '
        Me.lblAlignment.BackColor = System.Drawing.SystemColors.Control
        Me.lblAlignment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlignment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlignment.Location = New System.Drawing.Point(6, 68)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAlignment.Size = New System.Drawing.Size(76, 15)
        Me.lblAlignment.TabIndex = 148
        Me.lblAlignment.Text = "Alignment:"
        Me.lblAlignment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbAlignment
        '
        Me.tbAlignment.AutoSize = False
        Me.tbAlignment.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbLeftAlignBitmap, Me.tbCenterAlignBitmap, Me.tbRightAlignBitmap})
        Me.tbAlignment.Dock = System.Windows.Forms.DockStyle.None
        Me.tbAlignment.DropDownArrows = True
        Me.tbAlignment.ImageList = Me.imgToolbar
        Me.tbAlignment.Location = New System.Drawing.Point(6, 84)
        Me.tbAlignment.Name = "tbAlignment"
        Me.tbAlignment.ShowToolTips = True
        Me.tbAlignment.Size = New System.Drawing.Size(80, 34)
        Me.tbAlignment.TabIndex = 5
        '
        'tbLeftAlignBitmap
        '
        Me.tbLeftAlignBitmap.ImageIndex = 5
        Me.tbLeftAlignBitmap.Tag = "Left"
        '
        'tbCenterAlignBitmap
        '
        Me.tbCenterAlignBitmap.ImageIndex = 1
        Me.tbCenterAlignBitmap.Tag = "Center"
        '
        'tbRightAlignBitmap
        '
        Me.tbRightAlignBitmap.ImageIndex = 15
        Me.tbRightAlignBitmap.Tag = "Right"
        '
        'imgToolbar
        '
        Me.imgToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgToolbar.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgToolbar.ImageStream = CType(resources.GetObject("imgToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToolbar.TransparentColor = System.Drawing.Color.Fuchsia
        '
        'txtbmformbitmapsdirectory
        '
        Me.txtbmformbitmapsdirectory.AcceptsReturn = True
        Me.txtbmformbitmapsdirectory.AutoSize = False
        Me.txtbmformbitmapsdirectory.BackColor = System.Drawing.SystemColors.Window
        Me.txtbmformbitmapsdirectory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbmformbitmapsdirectory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbmformbitmapsdirectory.Location = New System.Drawing.Point(8, 39)
        Me.txtbmformbitmapsdirectory.MaxLength = 0
        Me.txtbmformbitmapsdirectory.Name = "txtbmformbitmapsdirectory"
        Me.txtbmformbitmapsdirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbmformbitmapsdirectory.Size = New System.Drawing.Size(198, 19)
        Me.txtbmformbitmapsdirectory.TabIndex = 0
        Me.txtbmformbitmapsdirectory.Text = ""
        '
        'lblBitmapsExtension
        '
        Me.lblBitmapsExtension.BackColor = System.Drawing.SystemColors.Control
        Me.lblBitmapsExtension.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBitmapsExtension.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBitmapsExtension.Location = New System.Drawing.Point(34, 212)
        Me.lblBitmapsExtension.Name = "lblBitmapsExtension"
        Me.lblBitmapsExtension.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBitmapsExtension.Size = New System.Drawing.Size(120, 15)
        Me.lblBitmapsExtension.TabIndex = 114
        Me.lblBitmapsExtension.Text = "Bitmap file extension:"
        Me.lblBitmapsExtension.Visible = False
        '
        'lblBitmapsDirectory
        '
        Me.lblBitmapsDirectory.BackColor = System.Drawing.SystemColors.Control
        Me.lblBitmapsDirectory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBitmapsDirectory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBitmapsDirectory.Location = New System.Drawing.Point(8, 23)
        Me.lblBitmapsDirectory.Name = "lblBitmapsDirectory"
        Me.lblBitmapsDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBitmapsDirectory.Size = New System.Drawing.Size(119, 15)
        Me.lblBitmapsDirectory.TabIndex = 112
        Me.lblBitmapsDirectory.Text = "Bitmaps directory:"
        '
        'fraDuples
        '
        Me.fraDuples.BackColor = System.Drawing.SystemColors.Control
        Me.fraDuples.Controls.Add(Me.optDuplexVertical)
        Me.fraDuples.Controls.Add(Me.optDuplexHorizontal)
        Me.fraDuples.Controls.Add(Me.optDuplexSimplex)
        Me.fraDuples.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraDuples.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDuples.Location = New System.Drawing.Point(0, 0)
        Me.fraDuples.Name = "fraDuples"
        Me.fraDuples.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDuples.Size = New System.Drawing.Size(246, 228)
        Me.fraDuples.TabIndex = 64
        Me.fraDuples.TabStop = False
        Me.fraDuples.Text = "Duplex Printing:"
        '
        'optDuplexVertical
        '
        Me.optDuplexVertical.BackColor = System.Drawing.SystemColors.Control
        Me.optDuplexVertical.Checked = True
        Me.optDuplexVertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplexVertical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplexVertical.Location = New System.Drawing.Point(20, 68)
        Me.optDuplexVertical.Name = "optDuplexVertical"
        Me.optDuplexVertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplexVertical.Size = New System.Drawing.Size(128, 16)
        Me.optDuplexVertical.TabIndex = 2
        Me.optDuplexVertical.TabStop = True
        Me.optDuplexVertical.Text = "Vertical"
        '
        'optDuplexHorizontal
        '
        Me.optDuplexHorizontal.BackColor = System.Drawing.SystemColors.Control
        Me.optDuplexHorizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplexHorizontal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplexHorizontal.Location = New System.Drawing.Point(20, 48)
        Me.optDuplexHorizontal.Name = "optDuplexHorizontal"
        Me.optDuplexHorizontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplexHorizontal.Size = New System.Drawing.Size(128, 16)
        Me.optDuplexHorizontal.TabIndex = 1
        Me.optDuplexHorizontal.TabStop = True
        Me.optDuplexHorizontal.Text = "Horizontal"
        '
        'optDuplexSimplex
        '
        Me.optDuplexSimplex.BackColor = System.Drawing.SystemColors.Control
        Me.optDuplexSimplex.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDuplexSimplex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDuplexSimplex.Location = New System.Drawing.Point(20, 28)
        Me.optDuplexSimplex.Name = "optDuplexSimplex"
        Me.optDuplexSimplex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDuplexSimplex.Size = New System.Drawing.Size(128, 16)
        Me.optDuplexSimplex.TabIndex = 0
        Me.optDuplexSimplex.TabStop = True
        Me.optDuplexSimplex.Text = "Simplex"
        '
        'fraFonts
        '
        Me.fraFonts.BackColor = System.Drawing.SystemColors.Control
        Me.fraFonts.Controls.Add(Me.chkHideASPNETFontItems)
        Me.fraFonts.Controls.Add(Me.clrFonts)
        Me.fraFonts.Controls.Add(Me.chkUseEditorFonts)
        Me.fraFonts.Controls.Add(Me.lblColor)
        Me.fraFonts.Controls.Add(Me.pnlFontButtons)
        Me.fraFonts.Controls.Add(Me.chkMonochromePrinting)
        Me.fraFonts.Controls.Add(Me.cboFontName)
        Me.fraFonts.Controls.Add(Me.cboFontSize)
        Me.fraFonts.Controls.Add(Me.lstFontFor)
        Me.fraFonts.Controls.Add(Me.lblSize)
        Me.fraFonts.Controls.Add(Me.lblFontsfor)
        Me.fraFonts.Controls.Add(Me.lblName)
        Me.fraFonts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraFonts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFonts.Location = New System.Drawing.Point(0, 0)
        Me.fraFonts.Name = "fraFonts"
        Me.fraFonts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFonts.Size = New System.Drawing.Size(246, 228)
        Me.fraFonts.TabIndex = 59
        Me.fraFonts.TabStop = False
        Me.fraFonts.Text = "Fonts:"
        '
        'chkHideASPNETFontItems
        '
        Me.chkHideASPNETFontItems.BackColor = System.Drawing.SystemColors.Control
        Me.chkHideASPNETFontItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHideASPNETFontItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHideASPNETFontItems.Location = New System.Drawing.Point(50, 118)
        Me.chkHideASPNETFontItems.Name = "chkHideASPNETFontItems"
        Me.chkHideASPNETFontItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHideASPNETFontItems.Size = New System.Drawing.Size(196, 18)
        Me.chkHideASPNETFontItems.TabIndex = 147
        Me.chkHideASPNETFontItems.Text = "Do not show ASP.NET Font Items"
        '
        'clrFonts
        '
        Me.clrFonts.Location = New System.Drawing.Point(50, 191)
        Me.clrFonts.Name = "clrFonts"
        Me.clrFonts.Size = New System.Drawing.Size(180, 18)
        Me.clrFonts.TabIndex = 144
        '
        'chkUseEditorFonts
        '
        Me.chkUseEditorFonts.Location = New System.Drawing.Point(48, 221)
        Me.chkUseEditorFonts.Name = "chkUseEditorFonts"
        Me.chkUseEditorFonts.Size = New System.Drawing.Size(194, 18)
        Me.chkUseEditorFonts.TabIndex = 146
        Me.chkUseEditorFonts.Text = "Use IDE Editor Font Settings"
        '
        'lblColor
        '
        Me.lblColor.Location = New System.Drawing.Point(8, 193)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(38, 14)
        Me.lblColor.TabIndex = 145
        Me.lblColor.Text = "Color"
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlFontButtons
        '
        Me.pnlFontButtons.Controls.Add(Me.tbFontAttributes)
        Me.pnlFontButtons.Location = New System.Drawing.Point(124, 164)
        Me.pnlFontButtons.Name = "pnlFontButtons"
        Me.pnlFontButtons.Size = New System.Drawing.Size(108, 30)
        Me.pnlFontButtons.TabIndex = 144
        '
        'tbFontAttributes
        '
        Me.tbFontAttributes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tbFontAttributes.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbFontAttributes.AutoSize = False
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
