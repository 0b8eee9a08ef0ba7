#Region "Imports"

Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic

#End Region '"Imports"
Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart4()
        'This method is part of the Windows Form Designer.
        'Do not modify it using the code editor.

        '
        'optCSSIndentStyleBlock
        '
        Me.optCSSIndentStyleBlock.TabIndex = 1
        Me.optCSSIndentStyleBlock.Text = "Block"
        '
        'optCSSIndentStyleSmart
        '
        Me.optCSSIndentStyleSmart.Location = New System.Drawing.Point(14, 60)
        Me.optCSSIndentStyleSmart.Name = "optCSSIndentStyleSmart"
        Me.optCSSIndentStyleSmart.Size = New System.Drawing.Size(60, 16)
        Me.optCSSIndentStyleSmart.TabIndex = 2
        Me.optCSSIndentStyleSmart.Text = "Smart"
        '
        'chkCSSFormatSourceCode
        '
        Me.chkCSSFormatSourceCode.Location = New System.Drawing.Point(24, 20)
        Me.chkCSSFormatSourceCode.Name = "chkCSSFormatSourceCode"
        Me.chkCSSFormatSourceCode.Size = New System.Drawing.Size(216, 20)
        Me.chkCSSFormatSourceCode.TabIndex = 0
        Me.chkCSSFormatSourceCode.Text = "Format source code"
        '
        'tbMain_JSharp_Indenting
        '
        Me.tbMain_JSharp_Indenting.Controls.Add(Me.grpJSharpIndenting)
        Me.tbMain_JSharp_Indenting.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_JSharp_Indenting.Name = "tbMain_JSharp_Indenting"
        Me.tbMain_JSharp_Indenting.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_JSharp_Indenting.TabIndex = 27
        Me.tbMain_JSharp_Indenting.Text = "J# Indenting"
        '
        'grpJSharpIndenting
        '
        Me.grpJSharpIndenting.Controls.Add(Me.grpJSharpIndentingCurrentSettings)
        Me.grpJSharpIndenting.Controls.Add(Me.chkJSharpFormatSourceCode)
        Me.grpJSharpIndenting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpJSharpIndenting.Location = New System.Drawing.Point(0, 0)
        Me.grpJSharpIndenting.Name = "grpJSharpIndenting"
        Me.grpJSharpIndenting.Size = New System.Drawing.Size(246, 228)
        Me.grpJSharpIndenting.TabIndex = 0
        Me.grpJSharpIndenting.TabStop = False
        Me.grpJSharpIndenting.Text = "J# Indenting"
        '
        'grpJSharpIndentingCurrentSettings
        '
        Me.grpJSharpIndentingCurrentSettings.Controls.Add(Me.txtJSharpTabSize)
        Me.grpJSharpIndentingCurrentSettings.Controls.Add(Me.txtJSharpIndentSize)
        Me.grpJSharpIndentingCurrentSettings.Controls.Add(Me.Label4)
        Me.grpJSharpIndentingCurrentSettings.Controls.Add(Me.Label2)
        Me.grpJSharpIndentingCurrentSettings.Controls.Add(Me.TextBox5)
        Me.grpJSharpIndentingCurrentSettings.Controls.Add(Me.optJSharpIndentStyleSmart)
        Me.grpJSharpIndentingCurrentSettings.Controls.Add(Me.optJSharpIndentStyleBlock)
        Me.grpJSharpIndentingCurrentSettings.Controls.Add(Me.optJSharpIndentStyleNone)
        Me.grpJSharpIndentingCurrentSettings.Location = New System.Drawing.Point(12, 46)
        Me.grpJSharpIndentingCurrentSettings.Name = "grpJSharpIndentingCurrentSettings"
        Me.grpJSharpIndentingCurrentSettings.Size = New System.Drawing.Size(228, 170)
        Me.grpJSharpIndentingCurrentSettings.TabIndex = 1
        Me.grpJSharpIndentingCurrentSettings.TabStop = False
        '
        'txtJSharpTabSize
        '
        Me.txtJSharpTabSize.Location = New System.Drawing.Point(172, 45)
        Me.txtJSharpTabSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtJSharpTabSize.Name = "txtJSharpTabSize"
        Me.txtJSharpTabSize.Size = New System.Drawing.Size(42, 20)
        Me.txtJSharpTabSize.TabIndex = 4
        Me.txtJSharpTabSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtJSharpTabSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtJSharpIndentSize
        '
        Me.txtJSharpIndentSize.Location = New System.Drawing.Point(172, 24)
        Me.txtJSharpIndentSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtJSharpIndentSize.Name = "txtJSharpIndentSize"
        Me.txtJSharpIndentSize.Size = New System.Drawing.Size(42, 20)
        Me.txtJSharpIndentSize.TabIndex = 3
        Me.txtJSharpIndentSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtJSharpIndentSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(100, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Tab Size"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(100, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Indent Size"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.Location = New System.Drawing.Point(14, 100)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(198, 50)
        Me.TextBox5.TabIndex = 22
        Me.TextBox5.TabStop = False
        Me.TextBox5.Text = "Please note that changing these values will change the Indenting setting for this" & _
            " language's  IDE Text Editor."
        '
        'optJSharpIndentStyleSmart
        '
        Me.optJSharpIndentStyleSmart.Location = New System.Drawing.Point(14, 60)
        Me.optJSharpIndentStyleSmart.Name = "optJSharpIndentStyleSmart"
        Me.optJSharpIndentStyleSmart.Size = New System.Drawing.Size(60, 16)
        Me.optJSharpIndentStyleSmart.TabIndex = 2
        Me.optJSharpIndentStyleSmart.Text = "Smart"
        '
        'optJSharpIndentStyleBlock
        '
        Me.optJSharpIndentStyleBlock.Location = New System.Drawing.Point(14, 42)
        Me.optJSharpIndentStyleBlock.Name = "optJSharpIndentStyleBlock"
        Me.optJSharpIndentStyleBlock.Size = New System.Drawing.Size(60, 16)
        Me.optJSharpIndentStyleBlock.TabIndex = 1
        Me.optJSharpIndentStyleBlock.Text = "Block"
        '
        'optJSharpIndentStyleNone
        '
        Me.optJSharpIndentStyleNone.Location = New System.Drawing.Point(14, 24)
        Me.optJSharpIndentStyleNone.Name = "optJSharpIndentStyleNone"
        Me.optJSharpIndentStyleNone.Size = New System.Drawing.Size(60, 16)
        Me.optJSharpIndentStyleNone.TabIndex = 0
        Me.optJSharpIndentStyleNone.Text = "None"
        '
        'chkJSharpFormatSourceCode
        '
        Me.chkJSharpFormatSourceCode.Location = New System.Drawing.Point(24, 20)
        Me.chkJSharpFormatSourceCode.Name = "chkJSharpFormatSourceCode"
        Me.chkJSharpFormatSourceCode.Size = New System.Drawing.Size(216, 20)
        Me.chkJSharpFormatSourceCode.TabIndex = 0
        Me.chkJSharpFormatSourceCode.Text = "Format source code"
        '
        'tbMain_Connecting_Lines
        '
        Me.tbMain_Connecting_Lines.Controls.Add(Me.grpLineAttributes)
        Me.tbMain_Connecting_Lines.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Connecting_Lines.Name = "tbMain_Connecting_Lines"
        Me.tbMain_Connecting_Lines.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Connecting_Lines.TabIndex = 8
        Me.tbMain_Connecting_Lines.Text = "Connecting Lines"
        '
        'tbMain_Header
        '
        Me.tbMain_Header.Controls.Add(Me.fraHeader)
        Me.tbMain_Header.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Header.Name = "tbMain_Header"
        Me.tbMain_Header.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Header.TabIndex = 2
        Me.tbMain_Header.Text = "Header"
        '
        'tbMain_Paper_bin
        '
        Me.tbMain_Paper_bin.Controls.Add(Me.fraScale)
        Me.tbMain_Paper_bin.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Paper_bin.Name = "tbMain_Paper_bin"
        Me.tbMain_Paper_bin.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Paper_bin.TabIndex = 24
        Me.tbMain_Paper_bin.Text = "Paper Bin"
        '
        'tbMain_Coversheet
        '
        Me.tbMain_Coversheet.Controls.Add(Me.grpCoversheet)
        Me.tbMain_Coversheet.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Coversheet.Name = "tbMain_Coversheet"
        Me.tbMain_Coversheet.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Coversheet.TabIndex = 16
        Me.tbMain_Coversheet.Text = "Coversheet"
        '
        'grpCoversheet
        '
        Me.grpCoversheet.Controls.Add(Me.lblCoversheetFilename)
        Me.grpCoversheet.Controls.Add(Me.cmdCoversheetFileName)
        Me.grpCoversheet.Controls.Add(Me.txtCoversheetFileName)
        Me.grpCoversheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCoversheet.Location = New System.Drawing.Point(0, 0)
        Me.grpCoversheet.Name = "grpCoversheet"
        Me.grpCoversheet.Size = New System.Drawing.Size(246, 228)
        Me.grpCoversheet.TabIndex = 0
        Me.grpCoversheet.TabStop = False
        Me.grpCoversheet.Text = "Coversheet:"
        '
        'tbMain_Dividers
        '
        Me.tbMain_Dividers.Controls.Add(Me.grpDividers)
        Me.tbMain_Dividers.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Dividers.Name = "tbMain_Dividers"
        Me.tbMain_Dividers.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Dividers.TabIndex = 9
        Me.tbMain_Dividers.Text = "Dividers"
        '
        'tbMain_Bitmaps
        '
        Me.tbMain_Bitmaps.Controls.Add(Me.fraBitmaps)
        Me.tbMain_Bitmaps.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Bitmaps.Name = "tbMain_Bitmaps"
        Me.tbMain_Bitmaps.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Bitmaps.TabIndex = 7
        Me.tbMain_Bitmaps.Text = "Bitmaps"
        '
        'tbMain_Footer
        '
        Me.tbMain_Footer.Controls.Add(Me.fraFooter)
        Me.tbMain_Footer.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Footer.Name = "tbMain_Footer"
        Me.tbMain_Footer.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Footer.TabIndex = 14
        Me.tbMain_Footer.Text = "Footer"
        '
        'fraFooter
        '
        Me.fraFooter.BackColor = System.Drawing.SystemColors.Control
        Me.fraFooter.Controls.Add(Me.cmbFooterCentre)
        Me.fraFooter.Controls.Add(Me.cmbFooterLeft)
        Me.fraFooter.Controls.Add(Me.cmbFooterRight)
        Me.fraFooter.Controls.Add(Me.lblCenterFooter)
        Me.fraFooter.Controls.Add(Me.lblLeftFooter)
        Me.fraFooter.Controls.Add(Me.lblRightFotter)
        Me.fraFooter.Controls.Add(Me.lblHeaderInstructions)
        Me.fraFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraFooter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFooter.Location = New System.Drawing.Point(0, 0)
        Me.fraFooter.Name = "fraFooter"
        Me.fraFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFooter.Size = New System.Drawing.Size(246, 228)
        Me.fraFooter.TabIndex = 73
        Me.fraFooter.TabStop = False
        Me.fraFooter.Text = "Footer:"
        '
        'cmbFooterCentre
        '
        Me.cmbFooterCentre.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFooterCentre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFooterCentre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFooterCentre.Location = New System.Drawing.Point(46, 44)
        Me.cmbFooterCentre.Name = "cmbFooterCentre"
        Me.cmbFooterCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFooterCentre.Size = New System.Drawing.Size(172, 21)
        Me.cmbFooterCentre.Sorted = True
        Me.cmbFooterCentre.TabIndex = 1
        Me.cmbFooterCentre.Text = "cmbFooterCentre"
        '
        'cmbFooterLeft
        '
        Me.cmbFooterLeft.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFooterLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFooterLeft.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFooterLeft.Location = New System.Drawing.Point(46, 20)
        Me.cmbFooterLeft.Name = "cmbFooterLeft"
        Me.cmbFooterLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFooterLeft.Size = New System.Drawing.Size(172, 21)
        Me.cmbFooterLeft.Sorted = True
        Me.cmbFooterLeft.TabIndex = 0
        Me.cmbFooterLeft.Text = "cmbFooterLeft"
        '
        'cmbFooterRight
        '
        Me.cmbFooterRight.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFooterRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFooterRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFooterRight.Location = New System.Drawing.Point(46, 68)
        Me.cmbFooterRight.Name = "cmbFooterRight"
        Me.cmbFooterRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFooterRight.Size = New System.Drawing.Size(172, 21)
        Me.cmbFooterRight.Sorted = True
        Me.cmbFooterRight.TabIndex = 2
        Me.cmbFooterRight.Text = "cmbFooterRight"
        '
        'lblCenterFooter
        '
        Me.lblCenterFooter.BackColor = System.Drawing.SystemColors.Control
        Me.lblCenterFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCenterFooter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCenterFooter.Location = New System.Drawing.Point(2, 46)
        Me.lblCenterFooter.Name = "lblCenterFooter"
        Me.lblCenterFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCenterFooter.Size = New System.Drawing.Size(41, 15)
        Me.lblCenterFooter.TabIndex = 80
        Me.lblCenterFooter.Text = "Center"
        Me.lblCenterFooter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLeftFooter
        '
        Me.lblLeftFooter.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeftFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeftFooter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeftFooter.Location = New System.Drawing.Point(2, 24)
        Me.lblLeftFooter.Name = "lblLeftFooter"
        Me.lblLeftFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeftFooter.Size = New System.Drawing.Size(41, 15)
        Me.lblLeftFooter.TabIndex = 71
        Me.lblLeftFooter.Text = "Left"
        Me.lblLeftFooter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRightFotter
        '
        Me.lblRightFotter.BackColor = System.Drawing.SystemColors.Control
        Me.lblRightFotter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRightFotter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRightFotter.Location = New System.Drawing.Point(10, 70)
        Me.lblRightFotter.Name = "lblRightFotter"
        Me.lblRightFotter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRightFotter.Size = New System.Drawing.Size(33, 15)
        Me.lblRightFotter.TabIndex = 70
        Me.lblRightFotter.Text = "Right"
        Me.lblRightFotter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderInstructions
        '
        Me.lblHeaderInstructions.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderInstructions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderInstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderInstructions.ForeColor = System.Drawing.Color.Black
        Me.lblHeaderInstructions.Location = New System.Drawing.Point(8, 102)
        Me.lblHeaderInstructions.Name = "lblHeaderInstructions"
        Me.lblHeaderInstructions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderInstructions.Size = New System.Drawing.Size(236, 68)
        Me.lblHeaderInstructions.TabIndex = 74
        Me.lblHeaderInstructions.Text = "A header/footer is composed of three sections. The first section is left-justifie" & _
            "d, the second is centered, and the third is right justified."
        Me.lblHeaderInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbMain_Paper_Size
        '
        Me.tbMain_Paper_Size.Controls.Add(Me.grpPaperSize)
        Me.tbMain_Paper_Size.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Paper_Size.Name = "tbMain_Paper_Size"
        Me.tbMain_Paper_Size.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Paper_Size.TabIndex = 20
        Me.tbMain_Paper_Size.Text = "Paper Size"
        '
        'tbMain_Duplex_Printing
        '
        Me.tbMain_Duplex_Printing.Controls.Add(Me.fraDuples)
        Me.tbMain_Duplex_Printing.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Duplex_Printing.Name = "tbMain_Duplex_Printing"
        Me.tbMain_Duplex_Printing.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Duplex_Printing.TabIndex = 23
        Me.tbMain_Duplex_Printing.Text = "Duplex Printing"
        '
        'tbMain_Print_Quality
        '
        Me.tbMain_Print_Quality.Controls.Add(Me.fraQuality)
        Me.tbMain_Print_Quality.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Print_Quality.Name = "tbMain_Print_Quality"
        Me.tbMain_Print_Quality.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Print_Quality.TabIndex = 21
        Me.tbMain_Print_Quality.Text = "Print Quality"
        '
        'tbMain_Fonts
        '
        Me.tbMain_Fonts.Controls.Add(Me.fraFonts)
        Me.tbMain_Fonts.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Fonts.Name = "tbMain_Fonts"
        Me.tbMain_Fonts.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Fonts.TabIndex = 1
        Me.tbMain_Fonts.Text = "Fonts"
        '
        'tbMain_Misc
        '
        Me.tbMain_Misc.Controls.Add(Me.grpProcedures)
        Me.tbMain_Misc.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Misc.Name = "tbMain_Misc"
        Me.tbMain_Misc.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Misc.TabIndex = 4
        Me.tbMain_Misc.Text = "Misc"
        '
        'tbMain_Line_Spacing
        '
        Me.tbMain_Line_Spacing.Controls.Add(Me.fraLineSpacing)
        Me.tbMain_Line_Spacing.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Line_Spacing.Name = "tbMain_Line_Spacing"
        Me.tbMain_Line_Spacing.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Line_Spacing.TabIndex = 22
        Me.tbMain_Line_Spacing.Text = "Line Spacing"
        '
        'tbMain_Watermark
        '
        Me.tbMain_Watermark.Controls.Add(Me.grpWatermarks)
        Me.tbMain_Watermark.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Watermark.Name = "tbMain_Watermark"
        Me.tbMain_Watermark.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Watermark.TabIndex = 15
        Me.tbMain_Watermark.Text = "Watermark"
        '
        'grpWatermarks
        '
        Me.grpWatermarks.Controls.Add(Me.lblWatermarkBitmapFilename)
        Me.grpWatermarks.Controls.Add(Me.txtWatermarkBitmapFile)
        Me.grpWatermarks.Controls.Add(Me.cmdWatermarkBitmapFile)
        Me.grpWatermarks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpWatermarks.Location = New System.Drawing.Point(0, 0)
        Me.grpWatermarks.Name = "grpWatermarks"
        Me.grpWatermarks.Size = New System.Drawing.Size(246, 228)
        Me.grpWatermarks.TabIndex = 0
        Me.grpWatermarks.TabStop = False
        Me.grpWatermarks.Text = "Watermark:"
        '
        'lblWatermarkBitmapFilename
        '
        Me.lblWatermarkBitmapFilename.BackColor = System.Drawing.Color.Transparent
        Me.lblWatermarkBitmapFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWatermarkBitmapFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWatermarkBitmapFilename.Location = New System.Drawing.Point(8, 38)
        Me.lblWatermarkBitmapFilename.Name = "lblWatermarkBitmapFilename"
        Me.lblWatermarkBitmapFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWatermarkBitmapFilename.Size = New System.Drawing.Size(192, 16)
        Me.lblWatermarkBitmapFilename.TabIndex = 118
        Me.lblWatermarkBitmapFilename.Text = "Name of watermark bitmap"
        '
        'txtWatermarkBitmapFile
        '
        Me.txtWatermarkBitmapFile.AcceptsReturn = True
        Me.txtWatermarkBitmapFile.AutoSize = False
        Me.txtWatermarkBitmapFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtWatermarkBitmapFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWatermarkBitmapFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWatermarkBitmapFile.Location = New System.Drawing.Point(8, 56)
        Me.txtWatermarkBitmapFile.MaxLength = 0
        Me.txtWatermarkBitmapFile.Name = "txtWatermarkBitmapFile"
        Me.txtWatermarkBitmapFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWatermarkBitmapFile.Size = New System.Drawing.Size(192, 21)
        Me.txtWatermarkBitmapFile.TabIndex = 116
        Me.txtWatermarkBitmapFile.Text = ""
        '
        'cmdWatermarkBitmapFile
        '
        Me.cmdWatermarkBitmapFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWatermarkBitmapFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWatermarkBitmapFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWatermarkBitmapFile.Location = New System.Drawing.Point(202, 58)
        Me.cmdWatermarkBitmapFile.Name = "cmdWatermarkBitmapFile"
        Me.cmdWatermarkBitmapFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWatermarkBitmapFile.Size = New System.Drawing.Size(21, 21)
        Me.cmdWatermarkBitmapFile.TabIndex = 117
        Me.cmdWatermarkBitmapFile.Text = "..."
        '
        'tbMain_Columns
        '
        Me.tbMain_Columns.Controls.Add(Me.grpColumns)
        Me.tbMain_Columns.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Columns.Name = "tbMain_Columns"
        Me.tbMain_Columns.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Columns.TabIndex = 26
        Me.tbMain_Columns.Text = "Columns:"
        '
        'grpColumns
        '
        Me.grpColumns.Controls.Add(Me.lblColumns)
        Me.grpColumns.Controls.Add(Me.txtColumns)
        Me.grpColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpColumns.Location = New System.Drawing.Point(0, 0)
        Me.grpColumns.Name = "grpColumns"
        Me.grpColumns.Size = New System.Drawing.Size(246, 228)
        Me.grpColumns.TabIndex = 0
        Me.grpColumns.TabStop = False
        Me.grpColumns.Text = "Number of columns per page:"
        '
        'tbMain_Page_Borders
        '
        Me.tbMain_Page_Borders.Controls.Add(Me.grpPageLayout)
        Me.tbMain_Page_Borders.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Page_Borders.Name = "tbMain_Page_Borders"
        Me.tbMain_Page_Borders.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Page_Borders.TabIndex = 17
        Me.tbMain_Page_Borders.Text = "Page Borders"
        '
        'tbMain_Scale_Output
        '
        Me.tbMain_Scale_Output.Controls.Add(Me.grpScaleOutput)
        Me.tbMain_Scale_Output.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Scale_Output.Name = "tbMain_Scale_Output"
        Me.tbMain_Scale_Output.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Scale_Output.TabIndex = 25
        Me.tbMain_Scale_Output.Text = "Scale Output"
        '
        'grpScaleOutput
        '
        Me.grpScaleOutput.Controls.Add(Me.lblScaleOutput)
        Me.grpScaleOutput.Controls.Add(Me.ScalePercent)
        Me.grpScaleOutput.Controls.Add(Me.txtScaleOutput)
        Me.grpScaleOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpScaleOutput.Location = New System.Drawing.Point(0, 0)
        Me.grpScaleOutput.Name = "grpScaleOutput"
        Me.grpScaleOutput.Size = New System.Drawing.Size(246, 228)
        Me.grpScaleOutput.TabIndex = 0
        Me.grpScaleOutput.TabStop = False
        Me.grpScaleOutput.Text = "Scale Output:"
        '
        'tbMain_Line_Numbers
        '
        Me.tbMain_Line_Numbers.Controls.Add(Me.grpGeneral)
        Me.tbMain_Line_Numbers.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_Line_Numbers.Name = "tbMain_Line_Numbers"
        Me.tbMain_Line_Numbers.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_Line_Numbers.TabIndex = 12
        Me.tbMain_Line_Numbers.Text = "Line Numbers"
        '
        'tbMain_PageMargins
        '
        Me.tbMain_PageMargins.Controls.Add(Me.grpMargins)
        Me.tbMain_PageMargins.Location = New System.Drawing.Point(4, 4)
        Me.tbMain_PageMargins.Name = "tbMain_PageMargins"
        Me.tbMain_PageMargins.Size = New System.Drawing.Size(246, 228)
        Me.tbMain_PageMargins.TabIndex = 18
        Me.tbMain_PageMargins.Text = "Page Margins"
        '
        'grpMargins
        '
        Me.grpMargins.Controls.Add(Me.lblMeasureIn)
        Me.grpMargins.Controls.Add(Me.cboMeasuringSystem)
        Me.grpMargins.Controls.Add(Me.txtBottomMargin)
        Me.grpMargins.Controls.Add(Me.txtRightMargin)
        Me.grpMargins.Controls.Add(Me.txtLeftMargin)
        Me.grpMargins.Controls.Add(Me.txtTopMargin)
        Me.grpMargins.Controls.Add(Me.lblMarginBottom)
        Me.grpMargins.Controls.Add(Me.lblMarginLegt)
        Me.grpMargins.Controls.Add(Me.lblMarginRight)
        Me.grpMargins.Controls.Add(Me.lblMarginTop)
        Me.grpMargins.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMargins.Location = New System.Drawing.Point(0, 0)
        Me.grpMargins.Name = "grpMargins"
        Me.grpMargins.Size = New System.Drawing.Size(246, 228)
        Me.grpMargins.TabIndex = 97
        Me.grpMargins.TabStop = False
        Me.grpMargins.Text = "Page Margins:"
        '
        'txtBottomMargin
        '
        Me.txtBottomMargin.DecimalPlaces = 2
        Me.txtBottomMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBottomMargin.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.txtBottomMargin.Location = New System.Drawing.Point(73, 68)
        Me.txtBottomMargin.Maximum = New Decimal(New Integer() {105, 0, 0, 65536})
        Me.txtBottomMargin.Minimum = New Decimal(New Integer() {3, 0, 0, 65536})
        Me.txtBottomMargin.Name = "txtBottomMargin"
        Me.txtBottomMargin.Size = New System.Drawing.Size(72, 24)
        Me.txtBottomMargin.TabIndex = 2
        Me.txtBottomMargin.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'txtRightMargin
        '
        Me.txtRightMargin.DecimalPlaces = 2
        Me.txtRightMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRightMargin.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.txtRightMargin.Location = New System.Drawing.Point(73, 116)
        Me.txtRightMargin.Maximum = New Decimal(New Integer() {105, 0, 0, 65536})
        Me.txtRightMargin.Minimum = New Decimal(New Integer() {3, 0, 0, 65536})
        Me.txtRightMargin.Name = "txtRightMargin"
        Me.txtRightMargin.Size = New System.Drawing.Size(72, 24)
        Me.txtRightMargin.TabIndex = 4
        Me.txtRightMargin.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'txtLeftMargin
        '
        Me.txtLeftMargin.DecimalPlaces = 2
        Me.txtLeftMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftMargin.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.txtLeftMargin.Location = New System.Drawing.Point(73, 92)
        Me.txtLeftMargin.Maximum = New Decimal(New Integer() {105, 0, 0, 65536})
        Me.txtLeftMargin.Minimum = New Decimal(New Integer() {3, 0, 0, 65536})
        Me.txtLeftMargin.Name = "txtLeftMargin"
        Me.txtLeftMargin.Size = New System.Drawing.Size(72, 24)
        Me.txtLeftMargin.TabIndex = 3
        Me.txtLeftMargin.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'txtTopMargin
        '
        Me.txtTopMargin.DecimalPlaces = 2
        Me.txtTopMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopMargin.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.txtTopMargin.Location = New System.Drawing.Point(73, 44)
        Me.txtTopMargin.Maximum = New Decimal(New Integer() {105, 0, 0, 65536})
        Me.txtTopMargin.Minimum = New Decimal(New Integer() {3, 0, 0, 65536})
        Me.txtTopMargin.Name = "txtTopMargin"
        Me.txtTopMargin.Size = New System.Drawing.Size(72, 24)
        Me.txtTopMargin.TabIndex = 1
        Me.txtTopMargin.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'lblMarginBottom
        '
        Me.lblMarginBottom.Location = New System.Drawing.Point(20, 72)
        Me.lblMarginBottom.Name = "lblMarginBottom"
        Me.lblMarginBottom.Size = New System.Drawing.Size(48, 14)
    End Sub
End Class
