Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponentPart3()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.optPageBorderNone.Location = New System.Drawing.Point(10, 22)
        Me.optPageBorderNone.Name = "optPageBorderNone"
        Me.optPageBorderNone.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderNone.TabIndex = 0
        Me.optPageBorderNone.Text = "None"
        Me.lblColumns.Location = New System.Drawing.Point(14, 36)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(60, 16)
        Me.lblColumns.TabIndex = 3
        Me.lblColumns.Text = "&Columns"
        Me.lblColumns.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtColumns.DecimalPlaces = 0
        Me.txtColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColumns.Increment = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtColumns.Location = New System.Drawing.Point(76, 36)
        Me.txtColumns.Maximum = New Decimal(New Int32() {5, 0, 0, 0})
        Me.txtColumns.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtColumns.Name = "txtColumns"
        Me.txtColumns.Size = New System.Drawing.Size(60, 26)
        Me.txtColumns.TabIndex = 1
        Me.txtColumns.Value = New Decimal(New Int32() {1, 0, 0, 0})
        Me.grpPaperSize.Controls.Add(Me.cmbPaperSizes)
        Me.grpPaperSize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPaperSize.Location = New System.Drawing.Point(0, 0)
        Me.grpPaperSize.Name = "grpPaperSize"
        Me.grpPaperSize.Size = New System.Drawing.Size(246, 228)
        Me.grpPaperSize.TabIndex = 95
        Me.grpPaperSize.TabStop = False
        Me.grpPaperSize.Text = "Paper Size:"
        Me.grpPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrinter.Controls.Add(Me.cmbDevice)
        Me.grpPrinter.Location = New System.Drawing.Point(256, 4)
        Me.grpPrinter.Name = "grpPrinter"
        Me.grpPrinter.Size = New System.Drawing.Size(412, 48)
        Me.grpPrinter.TabIndex = 99
        Me.grpPrinter.TabStop = False
        Me.grpPrinter.Text = "Printer:"
        Me.vsPrinter.ContainingControl = Me
        Me.vsPrinter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vsPrinter.Location = New System.Drawing.Point(3, 16)
        Me.vsPrinter.Name = "vsPrinter"
        Me.vsPrinter.OcxState = CType(resources.GetObject("vsPrinter.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vsPrinter.Size = New System.Drawing.Size(406, 497)
        Me.vsPrinter.TabIndex = 1
        Me.grpProcedures.Controls.Add(Me.chkOutputCodeInClosedOutlines)
        Me.grpProcedures.Controls.Add(Me.grpProduceIndex)
        Me.grpProcedures.Controls.Add(Me.chkKeepProcLinesTogether)
        Me.grpProcedures.Controls.Add(Me.chkPrintTOC)
        Me.grpProcedures.Controls.Add(Me.chkPrintGeneratedCode)
        Me.grpProcedures.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpProcedures.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpProcedures.Location = New System.Drawing.Point(0, 0)
        Me.grpProcedures.Name = "grpProcedures"
        Me.grpProcedures.Size = New System.Drawing.Size(246, 228)
        Me.grpProcedures.TabIndex = 144
        Me.grpProcedures.TabStop = False
        Me.grpProcedures.Text = "Misc:"
        Me.chkOutputCodeInClosedOutlines.Location = New System.Drawing.Point(10, 193)
        Me.chkOutputCodeInClosedOutlines.Name = "chkOutputCodeInClosedOutlines"
        Me.chkOutputCodeInClosedOutlines.Size = New System.Drawing.Size(228, 20)
        Me.chkOutputCodeInClosedOutlines.TabIndex = 150
        Me.chkOutputCodeInClosedOutlines.Text = "Output code in closed Outlines"
        Me.grpProduceIndex.Controls.Add(Me.optIndexEndOfSolution)
        Me.grpProduceIndex.Controls.Add(Me.optIndexEndOfProject)
        Me.grpProduceIndex.Controls.Add(Me.optIndexEndOfProjectItem)
        Me.grpProduceIndex.Controls.Add(Me.optIndexNone)
        Me.grpProduceIndex.Location = New System.Drawing.Point(8, 22)
        Me.grpProduceIndex.Name = "grpProduceIndex"
        Me.grpProduceIndex.Size = New System.Drawing.Size(218, 100)
        Me.grpProduceIndex.TabIndex = 149
        Me.grpProduceIndex.TabStop = False
        Me.grpProduceIndex.Text = "Produce Index:"
        Me.optIndexEndOfSolution.Location = New System.Drawing.Point(14, 74)
        Me.optIndexEndOfSolution.Name = "optIndexEndOfSolution"
        Me.optIndexEndOfSolution.Size = New System.Drawing.Size(182, 18)
        Me.optIndexEndOfSolution.TabIndex = 3
        Me.optIndexEndOfSolution.Text = "End of Solution"
        Me.optIndexEndOfProject.Location = New System.Drawing.Point(14, 56)
        Me.optIndexEndOfProject.Name = "optIndexEndOfProject"
        Me.optIndexEndOfProject.Size = New System.Drawing.Size(182, 18)
        Me.optIndexEndOfProject.TabIndex = 2
        Me.optIndexEndOfProject.Text = "End of Project"
        Me.optIndexEndOfProjectItem.Location = New System.Drawing.Point(14, 38)
        Me.optIndexEndOfProjectItem.Name = "optIndexEndOfProjectItem"
        Me.optIndexEndOfProjectItem.Size = New System.Drawing.Size(182, 16)
        Me.optIndexEndOfProjectItem.TabIndex = 1
        Me.optIndexEndOfProjectItem.Text = "End of Project Item"
        Me.optIndexNone.Location = New System.Drawing.Point(14, 20)
        Me.optIndexNone.Name = "optIndexNone"
        Me.optIndexNone.Size = New System.Drawing.Size(182, 18)
        Me.optIndexNone.TabIndex = 0
        Me.optIndexNone.Text = "Never"
        Me.lblCoversheetFilename.BackColor = System.Drawing.Color.Transparent
        Me.lblCoversheetFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCoversheetFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCoversheetFilename.Location = New System.Drawing.Point(8, 24)
        Me.lblCoversheetFilename.Name = "lblCoversheetFilename"
        Me.lblCoversheetFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCoversheetFilename.Size = New System.Drawing.Size(198, 16)
        Me.lblCoversheetFilename.TabIndex = 116
        Me.lblCoversheetFilename.Text = "Coversheet file name"
        Me.txtCoversheetFileName.AcceptsReturn = True
        Me.txtCoversheetFileName.AutoSize = False
        Me.txtCoversheetFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtCoversheetFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCoversheetFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCoversheetFileName.Location = New System.Drawing.Point(8, 44)
        Me.txtCoversheetFileName.MaxLength = 0
        Me.txtCoversheetFileName.Name = "txtCoversheetFileName"
        Me.txtCoversheetFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCoversheetFileName.Size = New System.Drawing.Size(192, 21)
        Me.txtCoversheetFileName.TabIndex = 1
        Me.txtCoversheetFileName.Text = ""
        Me.grpBasicIndenting.Controls.Add(Me.chkBasicFormatSourceCode)
        Me.grpBasicIndenting.Controls.Add(Me.grpBasicIndentingCurrentSettings)
        Me.grpBasicIndenting.Location = New System.Drawing.Point(0, 0)
        Me.grpBasicIndenting.Name = "grpBasicIndenting"
        Me.grpBasicIndenting.Size = New System.Drawing.Size(244, 252)
        Me.grpBasicIndenting.TabIndex = 12
        Me.grpBasicIndenting.TabStop = False
        Me.grpBasicIndenting.Text = "Basic Indenting:"
        Me.chkBasicFormatSourceCode.Location = New System.Drawing.Point(24, 20)
        Me.chkBasicFormatSourceCode.Name = "chkBasicFormatSourceCode"
        Me.chkBasicFormatSourceCode.Size = New System.Drawing.Size(196, 20)
        Me.chkBasicFormatSourceCode.TabIndex = 0
        Me.chkBasicFormatSourceCode.Text = "Format source code"
        Me.grpBasicIndentingCurrentSettings.Controls.Add(Me.TextBox1)
        Me.grpBasicIndentingCurrentSettings.Controls.Add(Me.optBasicIndentStyleBlock)
        Me.grpBasicIndentingCurrentSettings.Controls.Add(Me.optBasicIndentStyleNone)
        Me.grpBasicIndentingCurrentSettings.Controls.Add(Me.optBasicIndentStyleSmart)
        Me.grpBasicIndentingCurrentSettings.Controls.Add(Me.txtBasicTabSize)
        Me.grpBasicIndentingCurrentSettings.Controls.Add(Me.txtBasicIndentSize)
        Me.grpBasicIndentingCurrentSettings.Controls.Add(Me.Label3)
        Me.grpBasicIndentingCurrentSettings.Controls.Add(Me.Label5)
        Me.grpBasicIndentingCurrentSettings.Location = New System.Drawing.Point(12, 46)
        Me.grpBasicIndentingCurrentSettings.Name = "grpBasicIndentingCurrentSettings"
        Me.grpBasicIndentingCurrentSettings.Size = New System.Drawing.Size(228, 170)
        Me.grpBasicIndentingCurrentSettings.TabIndex = 15
        Me.grpBasicIndentingCurrentSettings.TabStop = False
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(14, 100)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(198, 50)
        Me.TextBox1.TabIndex = 18
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "Please note that changing these values will change the Indenting setting for this" &
            " language's  IDE Text Editor."
        Me.optBasicIndentStyleBlock.Location = New System.Drawing.Point(14, 42)
        Me.optBasicIndentStyleBlock.Name = "optBasicIndentStyleBlock"
        Me.optBasicIndentStyleBlock.Size = New System.Drawing.Size(60, 16)
        Me.optBasicIndentStyleBlock.TabIndex = 1
        Me.optBasicIndentStyleBlock.Text = "Block"
        Me.optBasicIndentStyleNone.Checked = True
        Me.optBasicIndentStyleNone.Location = New System.Drawing.Point(14, 24)
        Me.optBasicIndentStyleNone.Name = "optBasicIndentStyleNone"
        Me.optBasicIndentStyleNone.Size = New System.Drawing.Size(60, 16)
        Me.optBasicIndentStyleNone.TabIndex = 0
        Me.optBasicIndentStyleNone.TabStop = True
        Me.optBasicIndentStyleNone.Text = "None"
        Me.optBasicIndentStyleSmart.Location = New System.Drawing.Point(14, 60)
        Me.optBasicIndentStyleSmart.Name = "optBasicIndentStyleSmart"
        Me.optBasicIndentStyleSmart.Size = New System.Drawing.Size(60, 16)
        Me.optBasicIndentStyleSmart.TabIndex = 2
        Me.optBasicIndentStyleSmart.Text = "Smart"
        Me.txtBasicTabSize.Location = New System.Drawing.Point(172, 45)
        Me.txtBasicTabSize.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtBasicTabSize.Name = "txtBasicTabSize"
        Me.txtBasicTabSize.Size = New System.Drawing.Size(42, 20)
        Me.txtBasicTabSize.TabIndex = 4
        Me.txtBasicTabSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicTabSize.Value = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtBasicIndentSize.Location = New System.Drawing.Point(172, 24)
        Me.txtBasicIndentSize.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtBasicIndentSize.Name = "txtBasicIndentSize"
        Me.txtBasicIndentSize.Size = New System.Drawing.Size(42, 20)
        Me.txtBasicIndentSize.TabIndex = 3
        Me.txtBasicIndentSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicIndentSize.Value = New Decimal(New Int32() {3, 0, 0, 0})
        Me.Label3.Location = New System.Drawing.Point(100, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Tab Size"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(100, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Indent Size"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMeasureIn.AutoSize = True
        Me.lblMeasureIn.BackColor = System.Drawing.SystemColors.Control
        Me.lblMeasureIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMeasureIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMeasureIn.Location = New System.Drawing.Point(12, 26)
        Me.lblMeasureIn.Name = "lblMeasureIn"
        Me.lblMeasureIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMeasureIn.Size = New System.Drawing.Size(61, 16)
        Me.lblMeasureIn.TabIndex = 98
        Me.lblMeasureIn.Text = "Measure &In"
        Me.lblMeasureIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPercent.BackColor = System.Drawing.SystemColors.Control
        Me.lblPercent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPercent.Location = New System.Drawing.Point(128, 16)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercent.Size = New System.Drawing.Size(21, 15)
        Me.lblPercent.TabIndex = 85
        Me.lblPercent.Text = "%"
        Me.pnlButtons.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlButtons.Controls.Add(Me.cmdResetDefaults)
        Me.pnlButtons.Controls.Add(Me.cmdOK)
        Me.pnlButtons.Controls.Add(Me.stMain)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 572)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(668, 34)
        Me.pnlButtons.TabIndex = 96
        Me.stMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.stMain.Dock = System.Windows.Forms.DockStyle.None
        Me.stMain.Location = New System.Drawing.Point(636, 2)
        Me.stMain.Name = "stMain"
        Me.stMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.progress})
        Me.stMain.Size = New System.Drawing.Size(30, 30)
        Me.stMain.TabIndex = 101
        Me.progress.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.progress.Width = 10
        Me.tbMain.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tbMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbMain.Controls.Add(Me.tbMain_Page_Orientation)
        Me.tbMain.Controls.Add(Me.tbMain_Basic_Indenting)
        Me.tbMain.Controls.Add(Me.tbMain_HTML_Indenting)
        Me.tbMain.Controls.Add(Me.tbMain_CSharp_Indenting)
        Me.tbMain.Controls.Add(Me.tbMain_CSS_Indenting)
        Me.tbMain.Controls.Add(Me.tbMain_JSharp_Indenting)
        Me.tbMain.Controls.Add(Me.tbMain_Connecting_Lines)
        Me.tbMain.Controls.Add(Me.tbMain_Header)
        Me.tbMain.Controls.Add(Me.tbMain_Paper_bin)
        Me.tbMain.Controls.Add(Me.tbMain_Coversheet)
        Me.tbMain.Controls.Add(Me.tbMain_Dividers)
        Me.tbMain.Controls.Add(Me.tbMain_Bitmaps)
        Me.tbMain.Controls.Add(Me.tbMain_Footer)
        Me.tbMain.Controls.Add(Me.tbMain_Paper_Size)
        Me.tbMain.Controls.Add(Me.tbMain_Duplex_Printing)
        Me.tbMain.Controls.Add(Me.tbMain_Print_Quality)
        Me.tbMain.Controls.Add(Me.tbMain_Fonts)
        Me.tbMain.Controls.Add(Me.tbMain_Misc)
        Me.tbMain.Controls.Add(Me.tbMain_Line_Spacing)
        Me.tbMain.Controls.Add(Me.tbMain_Watermark)
        Me.tbMain.Controls.Add(Me.tbMain_Columns)
        Me.tbMain.Controls.Add(Me.tbMain_Page_Borders)
        Me.tbMain.Controls.Add(Me.tbMain_Scale_Output)
        Me.tbMain.Controls.Add(Me.tbMain_Line_Numbers)
        Me.tbMain.Controls.Add(Me.tbMain_PageMargins)
        Me.tbMain.Controls.Add(Me.tbMain_ExcludeFiles)
        Me.tbMain.ItemSize = New System.Drawing.Size(64, 20)
        Me.tbMain.Location = New System.Drawing.Point(2, 298)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.SelectedIndex = 1
        Me.tbMain.Size = New System.Drawing.Size(254, 256)
        Me.tbMain.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tbMain.TabIndex = 3
        Me.tbMain.TabStop = False
        Me.tbMain_Page_Orientation.Controls.Add(Me.grpOrientation)
        Me.tbMain_Page_Orientation.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Page_Orientation.Name = "tbMain_Page_Orientation"
        Me.tbMain_Page_Orientation.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Page_Orientation.TabIndex = 0
        Me.tbMain_Page_Orientation.Text = "Page Orientation"
        Me.tbMain_Basic_Indenting.Controls.Add(Me.grpBasicIndenting)
        Me.tbMain_Basic_Indenting.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Basic_Indenting.Name = "tbMain_Basic_Indenting"
        Me.tbMain_Basic_Indenting.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Basic_Indenting.TabIndex = 5
        Me.tbMain_Basic_Indenting.Text = "Basic Indenting"
        Me.tbMain_HTML_Indenting.Controls.Add(Me.grpHTMLIndenting)
        Me.tbMain_HTML_Indenting.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_HTML_Indenting.Name = "tbMain_HTML_Indenting"
        Me.tbMain_HTML_Indenting.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_HTML_Indenting.TabIndex = 28
        Me.tbMain_HTML_Indenting.Text = "HTML Indenting"
        Me.grpHTMLIndenting.Controls.Add(Me.grpHTMLIndentSettings)
        Me.grpHTMLIndenting.Controls.Add(Me.chkHTMLFormatSourceCode)
        Me.grpHTMLIndenting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpHTMLIndenting.Location = New System.Drawing.Point(0, 0)
        Me.grpHTMLIndenting.Name = "grpHTMLIndenting"
        Me.grpHTMLIndenting.Size = New System.Drawing.Size(246, 228)
        Me.grpHTMLIndenting.TabIndex = 15
        Me.grpHTMLIndenting.TabStop = False
        Me.grpHTMLIndenting.Text = "HTML Indenting:"
        Me.grpHTMLIndentSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHTMLIndentSettings.Controls.Add(Me.txtHTMLIndentSize)
        Me.grpHTMLIndentSettings.Controls.Add(Me.txtHTMLTabSize)
        Me.grpHTMLIndentSettings.Controls.Add(Me.Label6)
        Me.grpHTMLIndentSettings.Controls.Add(Me.Label7)
        Me.grpHTMLIndentSettings.Controls.Add(Me.TextBox2)
        Me.grpHTMLIndentSettings.Controls.Add(Me.optHTMLIndentStyleNone)
        Me.grpHTMLIndentSettings.Controls.Add(Me.optHTMLIndentStyleBlock)
        Me.grpHTMLIndentSettings.Controls.Add(Me.optHTMLIndentStyleSmart)
        Me.grpHTMLIndentSettings.Location = New System.Drawing.Point(12, 46)
        Me.grpHTMLIndentSettings.Name = "grpHTMLIndentSettings"
        Me.grpHTMLIndentSettings.Size = New System.Drawing.Size(228, 170)
        Me.grpHTMLIndentSettings.TabIndex = 17
        Me.grpHTMLIndentSettings.TabStop = False
        Me.txtHTMLIndentSize.Location = New System.Drawing.Point(172, 24)
        Me.txtHTMLIndentSize.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtHTMLIndentSize.Name = "txtHTMLIndentSize"
        Me.txtHTMLIndentSize.Size = New System.Drawing.Size(42, 20)
        Me.txtHTMLIndentSize.TabIndex = 3
        Me.txtHTMLIndentSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHTMLIndentSize.Value = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtHTMLTabSize.Location = New System.Drawing.Point(172, 45)
        Me.txtHTMLTabSize.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtHTMLTabSize.Name = "txtHTMLTabSize"
        Me.txtHTMLTabSize.Size = New System.Drawing.Size(42, 20)
        Me.txtHTMLTabSize.TabIndex = 4
        Me.txtHTMLTabSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHTMLTabSize.Value = New Decimal(New Int32() {1, 0, 0, 0})
        Me.Label6.Location = New System.Drawing.Point(100, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Tab Size"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Location = New System.Drawing.Point(100, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 16)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Indent Size"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Location = New System.Drawing.Point(14, 100)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(198, 50)
        Me.TextBox2.TabIndex = 19
        Me.TextBox2.TabStop = False
        Me.TextBox2.Text = "Please note that changing these values will change the Indenting setting for this" &
            " language's  IDE Text Editor."
        Me.optHTMLIndentStyleNone.Checked = True
        Me.optHTMLIndentStyleNone.Location = New System.Drawing.Point(14, 24)
        Me.optHTMLIndentStyleNone.Name = "optHTMLIndentStyleNone"
        Me.optHTMLIndentStyleNone.Size = New System.Drawing.Size(60, 16)
        Me.optHTMLIndentStyleNone.TabIndex = 0
        Me.optHTMLIndentStyleNone.TabStop = True
        Me.optHTMLIndentStyleNone.Text = "None"
        Me.optHTMLIndentStyleBlock.Location = New System.Drawing.Point(14, 42)
        Me.optHTMLIndentStyleBlock.Name = "optHTMLIndentStyleBlock"
        Me.optHTMLIndentStyleBlock.Size = New System.Drawing.Size(60, 16)
        Me.optHTMLIndentStyleBlock.TabIndex = 1
        Me.optHTMLIndentStyleBlock.Text = "Block"
        Me.optHTMLIndentStyleSmart.Location = New System.Drawing.Point(14, 60)
        Me.optHTMLIndentStyleSmart.Name = "optHTMLIndentStyleSmart"
        Me.optHTMLIndentStyleSmart.Size = New System.Drawing.Size(60, 16)
        Me.optHTMLIndentStyleSmart.TabIndex = 2
        Me.optHTMLIndentStyleSmart.Text = "Smart"
        Me.chkHTMLFormatSourceCode.Location = New System.Drawing.Point(24, 20)
        Me.chkHTMLFormatSourceCode.Name = "chkHTMLFormatSourceCode"
        Me.chkHTMLFormatSourceCode.Size = New System.Drawing.Size(216, 20)
        Me.chkHTMLFormatSourceCode.TabIndex = 0
        Me.chkHTMLFormatSourceCode.Text = "Format source code"
        Me.tbMain_CSharp_Indenting.Controls.Add(Me.grpCSharpIndenting)
        Me.tbMain_CSharp_Indenting.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_CSharp_Indenting.Name = "tbMain_CSharp_Indenting"
        Me.tbMain_CSharp_Indenting.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_CSharp_Indenting.TabIndex = 13
        Me.tbMain_CSharp_Indenting.Text = "CSharp Indenting"
        Me.grpCSharpIndenting.Controls.Add(Me.grpCSharpIndentSettings)
        Me.grpCSharpIndenting.Controls.Add(Me.chkCSharpFormatSourceCode)
        Me.grpCSharpIndenting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCSharpIndenting.Location = New System.Drawing.Point(0, 0)
        Me.grpCSharpIndenting.Name = "grpCSharpIndenting"
        Me.grpCSharpIndenting.Size = New System.Drawing.Size(246, 228)
        Me.grpCSharpIndenting.TabIndex = 13
        Me.grpCSharpIndenting.TabStop = False
        Me.grpCSharpIndenting.Text = "C# Indenting:"
        Me.grpCSharpIndentSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCSharpIndentSettings.Controls.Add(Me.txtCSharpTabSize)
        Me.grpCSharpIndentSettings.Controls.Add(Me.txtCSharpIndentSize)
        Me.grpCSharpIndentSettings.Controls.Add(Me.Label8)
        Me.grpCSharpIndentSettings.Controls.Add(Me.Label9)
        Me.grpCSharpIndentSettings.Controls.Add(Me.TextBox3)
        Me.grpCSharpIndentSettings.Controls.Add(Me.optCSharpIndentStyleNone)
        Me.grpCSharpIndentSettings.Controls.Add(Me.optCSharpIndentStyleBlock)
        Me.grpCSharpIndentSettings.Controls.Add(Me.optCSharpIndentStyleSmart)
        Me.grpCSharpIndentSettings.Location = New System.Drawing.Point(12, 46)
        Me.grpCSharpIndentSettings.Name = "grpCSharpIndentSettings"
        Me.grpCSharpIndentSettings.Size = New System.Drawing.Size(228, 170)
        Me.grpCSharpIndentSettings.TabIndex = 17
        Me.grpCSharpIndentSettings.TabStop = False
        Me.txtCSharpTabSize.Location = New System.Drawing.Point(172, 45)
        Me.txtCSharpTabSize.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtCSharpTabSize.Name = "txtCSharpTabSize"
        Me.txtCSharpTabSize.Size = New System.Drawing.Size(42, 20)
        Me.txtCSharpTabSize.TabIndex = 4
        Me.txtCSharpTabSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCSharpTabSize.Value = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtCSharpIndentSize.Location = New System.Drawing.Point(172, 24)
        Me.txtCSharpIndentSize.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtCSharpIndentSize.Name = "txtCSharpIndentSize"
        Me.txtCSharpIndentSize.Size = New System.Drawing.Size(42, 20)
        Me.txtCSharpIndentSize.TabIndex = 3
        Me.txtCSharpIndentSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCSharpIndentSize.Value = New Decimal(New Int32() {1, 0, 0, 0})
        Me.Label8.Location = New System.Drawing.Point(100, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 16)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Tab Size"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Location = New System.Drawing.Point(100, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Indent Size"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Location = New System.Drawing.Point(14, 100)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(198, 50)
        Me.TextBox3.TabIndex = 20
        Me.TextBox3.TabStop = False
        Me.TextBox3.Text = "Please note that changing these values will change the Indenting setting for this" &
            " language's  IDE Text Editor."
        Me.optCSharpIndentStyleNone.Checked = True
        Me.optCSharpIndentStyleNone.Location = New System.Drawing.Point(14, 24)
        Me.optCSharpIndentStyleNone.Name = "optCSharpIndentStyleNone"
        Me.optCSharpIndentStyleNone.Size = New System.Drawing.Size(60, 16)
        Me.optCSharpIndentStyleNone.TabIndex = 0
        Me.optCSharpIndentStyleNone.TabStop = True
        Me.optCSharpIndentStyleNone.Text = "None"
        Me.optCSharpIndentStyleBlock.Location = New System.Drawing.Point(14, 42)
        Me.optCSharpIndentStyleBlock.Name = "optCSharpIndentStyleBlock"
        Me.optCSharpIndentStyleBlock.Size = New System.Drawing.Size(60, 16)
        Me.optCSharpIndentStyleBlock.TabIndex = 1
        Me.optCSharpIndentStyleBlock.Text = "Block"
        Me.optCSharpIndentStyleSmart.Location = New System.Drawing.Point(14, 60)
        Me.optCSharpIndentStyleSmart.Name = "optCSharpIndentStyleSmart"
        Me.optCSharpIndentStyleSmart.Size = New System.Drawing.Size(60, 16)
        Me.optCSharpIndentStyleSmart.TabIndex = 2
        Me.optCSharpIndentStyleSmart.Text = "Smart"
        Me.chkCSharpFormatSourceCode.Location = New System.Drawing.Point(24, 20)
        Me.chkCSharpFormatSourceCode.Name = "chkCSharpFormatSourceCode"
        Me.chkCSharpFormatSourceCode.Size = New System.Drawing.Size(222, 20)
        Me.chkCSharpFormatSourceCode.TabIndex = 0
        Me.chkCSharpFormatSourceCode.Text = "Format source code"
        Me.tbMain_CSS_Indenting.Controls.Add(Me.grpCSSIndenting)
        Me.tbMain_CSS_Indenting.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_CSS_Indenting.Name = "tbMain_CSS_Indenting"
        Me.tbMain_CSS_Indenting.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_CSS_Indenting.TabIndex = 29
        Me.tbMain_CSS_Indenting.Text = "CSS Indenting"
        Me.grpCSSIndenting.Controls.Add(Me.grpCSSIndentSettings)
        Me.grpCSSIndenting.Controls.Add(Me.chkCSSFormatSourceCode)
        Me.grpCSSIndenting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCSSIndenting.Location = New System.Drawing.Point(0, 0)
        Me.grpCSSIndenting.Name = "grpCSSIndenting"
        Me.grpCSSIndenting.Size = New System.Drawing.Size(246, 228)
        Me.grpCSSIndenting.TabIndex = 15
        Me.grpCSSIndenting.TabStop = False
        Me.grpCSSIndenting.Text = "CSS Indenting:"
        Me.grpCSSIndentSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCSSIndentSettings.Controls.Add(Me.txtCSSTabSize)
        Me.grpCSSIndentSettings.Controls.Add(Me.txtCSSIndentSize)
        Me.grpCSSIndentSettings.Controls.Add(Me.Label10)
        Me.grpCSSIndentSettings.Controls.Add(Me.Label11)
        Me.grpCSSIndentSettings.Controls.Add(Me.TextBox4)
        Me.grpCSSIndentSettings.Controls.Add(Me.optCSSIndentStyleNone)
        Me.grpCSSIndentSettings.Controls.Add(Me.optCSSIndentStyleBlock)
        Me.grpCSSIndentSettings.Controls.Add(Me.optCSSIndentStyleSmart)
        Me.grpCSSIndentSettings.Location = New System.Drawing.Point(12, 46)
        Me.grpCSSIndentSettings.Name = "grpCSSIndentSettings"
        Me.grpCSSIndentSettings.Size = New System.Drawing.Size(228, 170)
        Me.grpCSSIndentSettings.TabIndex = 17
        Me.grpCSSIndentSettings.TabStop = False
        Me.txtCSSTabSize.Location = New System.Drawing.Point(172, 45)
        Me.txtCSSTabSize.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtCSSTabSize.Name = "txtCSSTabSize"
        Me.txtCSSTabSize.Size = New System.Drawing.Size(42, 20)
        Me.txtCSSTabSize.TabIndex = 4
        Me.txtCSSTabSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCSSTabSize.Value = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtCSSIndentSize.Location = New System.Drawing.Point(172, 24)
        Me.txtCSSIndentSize.Minimum = New Decimal(New Int32() {1, 0, 0, 0})
        Me.txtCSSIndentSize.Name = "txtCSSIndentSize"
        Me.txtCSSIndentSize.Size = New System.Drawing.Size(42, 20)
        Me.txtCSSIndentSize.TabIndex = 3
        Me.txtCSSIndentSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCSSIndentSize.Value = New Decimal(New Int32() {1, 0, 0, 0})
        Me.Label10.Location = New System.Drawing.Point(100, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 16)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Tab Size"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Location = New System.Drawing.Point(100, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 16)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Indent Size"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextBox4.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.Location = New System.Drawing.Point(14, 100)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(198, 50)
        Me.TextBox4.TabIndex = 21
        Me.TextBox4.TabStop = False
        Me.TextBox4.Text = "Please note that changing these values will change the Indenting setting for this" &
            " language's  IDE Text Editor."
        Me.optCSSIndentStyleNone.Checked = True
        Me.optCSSIndentStyleNone.Location = New System.Drawing.Point(14, 24)
        Me.optCSSIndentStyleNone.Name = "optCSSIndentStyleNone"
        Me.optCSSIndentStyleNone.Size = New System.Drawing.Size(60, 16)
        Me.optCSSIndentStyleNone.TabIndex = 0
        Me.optCSSIndentStyleNone.TabStop = True
        Me.optCSSIndentStyleNone.Text = "None"
        Me.optCSSIndentStyleBlock.Location = New System.Drawing.Point(14, 42)
        Me.optCSSIndentStyleBlock.Name = "optCSSIndentStyleBlock"
        Me.optCSSIndentStyleBlock.Size = New System.Drawing.Size(60, 16)
    End Sub 'InitializeComponentPart3

End Class
