#Region " File Description "
#End Region

#Region " Imports "

Imports System
Imports System.IO
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data.SqlClient

Imports EnvDTE
Imports Extensibility
Imports Microsoft.win32
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility
Imports VSLangProj

Imports VSNetCodePrint2003.clsControlProperty

#End Region

Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart2()

        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))

        Me.tbFontAttributes.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbrBold, Me.tbrItalic, Me.tbrUnderline})
        Me.tbFontAttributes.ButtonSize = New System.Drawing.Size(23, 22)
        Me.tbFontAttributes.Dock = System.Windows.Forms.DockStyle.None
        Me.tbFontAttributes.DropDownArrows = True
        Me.tbFontAttributes.ImageList = Me.imgToolbar
        Me.tbFontAttributes.Location = New System.Drawing.Point(12, 0)
        Me.tbFontAttributes.Name = "tbFontAttributes"
        Me.tbFontAttributes.ShowToolTips = True
        Me.tbFontAttributes.Size = New System.Drawing.Size(76, 26)
        Me.tbFontAttributes.TabIndex = 143
        Me.tbFontAttributes.Wrappable = False
        Me.tbrBold.ImageIndex = 0
        Me.tbrBold.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbrBold.Tag = "Bold"
        Me.tbrItalic.ImageIndex = 4
        Me.tbrItalic.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbrItalic.Tag = "Italic"
        Me.tbrUnderline.ImageIndex = 14
        Me.tbrUnderline.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbrUnderline.Tag = "Underline"
        Me.lstFontFor.BackColor = System.Drawing.SystemColors.Window
        Me.lstFontFor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFontFor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFontFor.Location = New System.Drawing.Point(50, 18)
        Me.lstFontFor.Name = "lstFontFor"
        Me.lstFontFor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFontFor.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFontFor.Size = New System.Drawing.Size(180, 95)
        Me.lstFontFor.TabIndex = 0
        Me.lblSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSize.Location = New System.Drawing.Point(8, 170)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(38, 13)
        Me.lblSize.TabIndex = 75
        Me.lblSize.Text = "Size"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFontsfor.BackColor = System.Drawing.SystemColors.Control
        Me.lblFontsfor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontsfor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFontsfor.Location = New System.Drawing.Point(8, 20)
        Me.lblFontsfor.Name = "lblFontsfor"
        Me.lblFontsfor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontsfor.Size = New System.Drawing.Size(38, 13)
        Me.lblFontsfor.TabIndex = 74
        Me.lblFontsfor.Text = "For"
        Me.lblFontsfor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblName.BackColor = System.Drawing.SystemColors.Control
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(8, 146)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 73
        Me.lblName.Text = "Name"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.fraHeader.BackColor = System.Drawing.SystemColors.Control
        Me.fraHeader.Controls.Add(Me.cmbHeaderCentre)
        Me.fraHeader.Controls.Add(Me.cmbHeaderRight)
        Me.fraHeader.Controls.Add(Me.cmbHeaderLeft)
        Me.fraHeader.Controls.Add(Me.lblRightHeader)
        Me.fraHeader.Controls.Add(Me.lblCenterHeader)
        Me.fraHeader.Controls.Add(Me.lblLeftHeader)
        Me.fraHeader.Controls.Add(Me.Label1)
        Me.fraHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraHeader.Location = New System.Drawing.Point(0, 0)
        Me.fraHeader.Name = "fraHeader"
        Me.fraHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHeader.Size = New System.Drawing.Size(246, 228)
        Me.fraHeader.TabIndex = 60
        Me.fraHeader.TabStop = False
        Me.fraHeader.Text = "Header:"
        Me.lblRightHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lblRightHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRightHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRightHeader.Location = New System.Drawing.Point(8, 70)
        Me.lblRightHeader.Name = "lblRightHeader"
        Me.lblRightHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRightHeader.Size = New System.Drawing.Size(35, 15)
        Me.lblRightHeader.TabIndex = 69
        Me.lblRightHeader.Text = "Right"
        Me.lblRightHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCenterHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lblCenterHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCenterHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCenterHeader.Location = New System.Drawing.Point(2, 46)
        Me.lblCenterHeader.Name = "lblCenterHeader"
        Me.lblCenterHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCenterHeader.Size = New System.Drawing.Size(41, 15)
        Me.lblCenterHeader.TabIndex = 68
        Me.lblCenterHeader.Text = "Center"
        Me.lblCenterHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblLeftHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeftHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeftHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeftHeader.Location = New System.Drawing.Point(8, 24)
        Me.lblLeftHeader.Name = "lblLeftHeader"
        Me.lblLeftHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeftHeader.Size = New System.Drawing.Size(35, 15)
        Me.lblLeftHeader.TabIndex = 67
        Me.lblLeftHeader.Text = "Left"
        Me.lblLeftHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(236, 68)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "A header/footer is composed of three sections. The first section is left-justifie" & _
        "d, the second is centered, and the third is right justified."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.fraLineSpacing.BackColor = System.Drawing.SystemColors.Control
        Me.fraLineSpacing.Controls.Add(Me.optLineSpacingPoint5)
        Me.fraLineSpacing.Controls.Add(Me.optLineSpacingDouble)
        Me.fraLineSpacing.Controls.Add(Me.optLineSpacing1Point5)
        Me.fraLineSpacing.Controls.Add(Me.optLineSpacingSingle)
        Me.fraLineSpacing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraLineSpacing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLineSpacing.Location = New System.Drawing.Point(0, 0)
        Me.fraLineSpacing.Name = "fraLineSpacing"
        Me.fraLineSpacing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLineSpacing.Size = New System.Drawing.Size(246, 228)
        Me.fraLineSpacing.TabIndex = 63
        Me.fraLineSpacing.TabStop = False
        Me.fraLineSpacing.Text = "Line Spacing:"
        Me.optLineSpacingPoint5.BackColor = System.Drawing.SystemColors.Control
        Me.optLineSpacingPoint5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLineSpacingPoint5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLineSpacingPoint5.Location = New System.Drawing.Point(20, 26)
        Me.optLineSpacingPoint5.Name = "optLineSpacingPoint5"
        Me.optLineSpacingPoint5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLineSpacingPoint5.Size = New System.Drawing.Size(128, 16)
        Me.optLineSpacingPoint5.TabIndex = 0
        Me.optLineSpacingPoint5.TabStop = True
        Me.optLineSpacingPoint5.Text = ".5 line spacing"
        Me.optLineSpacingDouble.BackColor = System.Drawing.SystemColors.Control
        Me.optLineSpacingDouble.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLineSpacingDouble.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLineSpacingDouble.Location = New System.Drawing.Point(20, 80)
        Me.optLineSpacingDouble.Name = "optLineSpacingDouble"
        Me.optLineSpacingDouble.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLineSpacingDouble.Size = New System.Drawing.Size(128, 16)
        Me.optLineSpacingDouble.TabIndex = 3
        Me.optLineSpacingDouble.TabStop = True
        Me.optLineSpacingDouble.Text = "Double line spacing"
        Me.optLineSpacing1Point5.BackColor = System.Drawing.SystemColors.Control
        Me.optLineSpacing1Point5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLineSpacing1Point5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLineSpacing1Point5.Location = New System.Drawing.Point(20, 62)
        Me.optLineSpacing1Point5.Name = "optLineSpacing1Point5"
        Me.optLineSpacing1Point5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLineSpacing1Point5.Size = New System.Drawing.Size(128, 16)
        Me.optLineSpacing1Point5.TabIndex = 2
        Me.optLineSpacing1Point5.TabStop = True
        Me.optLineSpacing1Point5.Text = "1.5 line spacing"
        Me.optLineSpacingSingle.BackColor = System.Drawing.SystemColors.Control
        Me.optLineSpacingSingle.Checked = True
        Me.optLineSpacingSingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLineSpacingSingle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLineSpacingSingle.Location = New System.Drawing.Point(20, 44)
        Me.optLineSpacingSingle.Name = "optLineSpacingSingle"
        Me.optLineSpacingSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLineSpacingSingle.Size = New System.Drawing.Size(128, 16)
        Me.optLineSpacingSingle.TabIndex = 1
        Me.optLineSpacingSingle.TabStop = True
        Me.optLineSpacingSingle.Text = "Single line spacing"
        Me.fraQuality.BackColor = System.Drawing.SystemColors.Control
        Me.fraQuality.Controls.Add(Me.optPrintQualityHigh)
        Me.fraQuality.Controls.Add(Me.optPrintQualityMedium)
        Me.fraQuality.Controls.Add(Me.optPrintQualityLow)
        Me.fraQuality.Controls.Add(Me.optPrintQualityDraft)
        Me.fraQuality.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraQuality.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraQuality.Location = New System.Drawing.Point(0, 0)
        Me.fraQuality.Name = "fraQuality"
        Me.fraQuality.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraQuality.Size = New System.Drawing.Size(246, 228)
        Me.fraQuality.TabIndex = 62
        Me.fraQuality.TabStop = False
        Me.fraQuality.Text = "Print Quality:"
        Me.optPrintQualityHigh.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintQualityHigh.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintQualityHigh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintQualityHigh.Location = New System.Drawing.Point(20, 84)
        Me.optPrintQualityHigh.Name = "optPrintQualityHigh"
        Me.optPrintQualityHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintQualityHigh.Size = New System.Drawing.Size(73, 16)
        Me.optPrintQualityHigh.TabIndex = 3
        Me.optPrintQualityHigh.TabStop = True
        Me.optPrintQualityHigh.Text = "High"
        Me.optPrintQualityMedium.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintQualityMedium.Checked = True
        Me.optPrintQualityMedium.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintQualityMedium.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintQualityMedium.Location = New System.Drawing.Point(20, 66)
        Me.optPrintQualityMedium.Name = "optPrintQualityMedium"
        Me.optPrintQualityMedium.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintQualityMedium.Size = New System.Drawing.Size(73, 13)
        Me.optPrintQualityMedium.TabIndex = 2
        Me.optPrintQualityMedium.TabStop = True
        Me.optPrintQualityMedium.Text = "Meduim"
        Me.optPrintQualityLow.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintQualityLow.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintQualityLow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintQualityLow.Location = New System.Drawing.Point(20, 48)
        Me.optPrintQualityLow.Name = "optPrintQualityLow"
        Me.optPrintQualityLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintQualityLow.Size = New System.Drawing.Size(73, 13)
        Me.optPrintQualityLow.TabIndex = 1
        Me.optPrintQualityLow.TabStop = True
        Me.optPrintQualityLow.Text = "Low"
        Me.optPrintQualityDraft.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintQualityDraft.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintQualityDraft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintQualityDraft.Location = New System.Drawing.Point(20, 30)
        Me.optPrintQualityDraft.Name = "optPrintQualityDraft"
        Me.optPrintQualityDraft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintQualityDraft.Size = New System.Drawing.Size(73, 13)
        Me.optPrintQualityDraft.TabIndex = 0
        Me.optPrintQualityDraft.TabStop = True
        Me.optPrintQualityDraft.Text = "Draft"
        Me.fraScale.BackColor = System.Drawing.SystemColors.Control
        Me.fraScale.Controls.Add(Me.lblPaperBin)
        Me.fraScale.Controls.Add(Me.cmbPaperBins)
        Me.fraScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraScale.Location = New System.Drawing.Point(0, 0)
        Me.fraScale.Name = "fraScale"
        Me.fraScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraScale.Size = New System.Drawing.Size(246, 228)
        Me.fraScale.TabIndex = 76
        Me.fraScale.TabStop = False
        Me.fraScale.Text = "Paper Bin:"
        Me.lblPaperBin.AutoSize = True
        Me.lblPaperBin.BackColor = System.Drawing.SystemColors.Control
        Me.lblPaperBin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPaperBin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPaperBin.Location = New System.Drawing.Point(14, 36)
        Me.lblPaperBin.Name = "lblPaperBin"
        Me.lblPaperBin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPaperBin.Size = New System.Drawing.Size(53, 16)
        Me.lblPaperBin.TabIndex = 77
        Me.lblPaperBin.Text = "Paper bin"
        Me.ScalePercent.BackColor = System.Drawing.SystemColors.Control
        Me.ScalePercent.Cursor = System.Windows.Forms.Cursors.Default
        Me.ScalePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ScalePercent.Location = New System.Drawing.Point(152, 32)
        Me.ScalePercent.Name = "ScalePercent"
        Me.ScalePercent.Size = New System.Drawing.Size(56, 14)
        Me.ScalePercent.TabIndex = 0
        Me.ScalePercent.Text = "Percent"
        Me.txtScaleOutput.DecimalPlaces = 0
        Me.txtScaleOutput.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtScaleOutput.Location = New System.Drawing.Point(100, 28)
        Me.txtScaleOutput.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.txtScaleOutput.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.txtScaleOutput.Name = "txtScaleOutput"
        Me.txtScaleOutput.Size = New System.Drawing.Size(68, 20)
        Me.txtScaleOutput.TabIndex = 0
        Me.txtScaleOutput.Value = New Decimal(New Integer() {25, 0, 0, 0})
        Me.lblScaleOutput.AutoSize = True
        Me.lblScaleOutput.BackColor = System.Drawing.SystemColors.Control
        Me.lblScaleOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScaleOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScaleOutput.Location = New System.Drawing.Point(14, 32)
        Me.lblScaleOutput.Name = "lblScaleOutput"
        Me.lblScaleOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScaleOutput.Size = New System.Drawing.Size(82, 16)
        Me.lblScaleOutput.TabIndex = 86
        Me.lblScaleOutput.Text = "Scale output by"
        Me.lblScaleOutput.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.grpDividers.Controls.Add(Me.lblDividerFor)
        Me.grpDividers.Controls.Add(Me.rbtnDividerLine)
        Me.grpDividers.Controls.Add(Me.rbtnDividerNone)
        Me.grpDividers.Controls.Add(Me.lstDividerFor)
        Me.grpDividers.Controls.Add(Me.grpDividerLineAttributes)
        Me.grpDividers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDividers.Location = New System.Drawing.Point(0, 0)
        Me.grpDividers.Name = "grpDividers"
        Me.grpDividers.Size = New System.Drawing.Size(246, 228)
        Me.grpDividers.TabIndex = 0
        Me.grpDividers.TabStop = False
        Me.grpDividers.Text = "Dividers:"
        Me.lblDividerFor.Location = New System.Drawing.Point(4, 20)
        Me.lblDividerFor.Name = "lblDividerFor"
        Me.lblDividerFor.Size = New System.Drawing.Size(30, 16)
        Me.lblDividerFor.TabIndex = 8
        Me.lblDividerFor.Text = "For:"
        Me.lblDividerFor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbtnDividerLine.Location = New System.Drawing.Point(35, 122)
        Me.rbtnDividerLine.Name = "rbtnDividerLine"
        Me.rbtnDividerLine.Size = New System.Drawing.Size(194, 17)
        Me.rbtnDividerLine.TabIndex = 98
        Me.rbtnDividerLine.Text = "Line"
        Me.rbtnDividerNone.Location = New System.Drawing.Point(35, 104)
        Me.rbtnDividerNone.Name = "rbtnDividerNone"
        Me.rbtnDividerNone.Size = New System.Drawing.Size(194, 16)
        Me.rbtnDividerNone.TabIndex = 97
        Me.rbtnDividerNone.Text = "None"
        Me.lstDividerFor.Location = New System.Drawing.Point(35, 20)
        Me.lstDividerFor.Name = "lstDividerFor"
        Me.lstDividerFor.Size = New System.Drawing.Size(205, 82)
        Me.lstDividerFor.TabIndex = 96
        Me.grpDividerLineAttributes.Controls.Add(Me.clrDividerLine)
        Me.grpDividerLineAttributes.Controls.Add(Me.lblDividerColor)
        Me.grpDividerLineAttributes.Controls.Add(Me.lblLineThickness)
        Me.grpDividerLineAttributes.Controls.Add(Me.cboDividerLines)
        Me.grpDividerLineAttributes.Location = New System.Drawing.Point(35, 144)
        Me.grpDividerLineAttributes.Name = "grpDividerLineAttributes"
        Me.grpDividerLineAttributes.Size = New System.Drawing.Size(207, 74)
        Me.grpDividerLineAttributes.TabIndex = 171
        Me.grpDividerLineAttributes.TabStop = False
        Me.grpDividerLineAttributes.Text = "Line Attributes:"
        Me.clrDividerLine.Location = New System.Drawing.Point(69, 48)
        Me.clrDividerLine.Name = "clrDividerLine"
        Me.clrDividerLine.Size = New System.Drawing.Size(131, 18)
        Me.clrDividerLine.TabIndex = 0
        Me.lblDividerColor.AutoSize = True
        Me.lblDividerColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblDividerColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDividerColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDividerColor.Location = New System.Drawing.Point(32, 48)
        Me.lblDividerColor.Name = "lblDividerColor"
        Me.lblDividerColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDividerColor.Size = New System.Drawing.Size(31, 16)
        Me.lblDividerColor.TabIndex = 171
        Me.lblDividerColor.Text = "Color"
        Me.lblDividerColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLineThickness.AutoSize = True
        Me.lblLineThickness.BackColor = System.Drawing.SystemColors.Control
        Me.lblLineThickness.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLineThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLineThickness.Location = New System.Drawing.Point(8, 23)
        Me.lblLineThickness.Name = "lblLineThickness"
        Me.lblLineThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLineThickness.Size = New System.Drawing.Size(55, 16)
        Me.lblLineThickness.TabIndex = 170
        Me.lblLineThickness.Text = "Thickness"
        Me.lblLineThickness.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cboDividerLines.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDividerLines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDividerLines.Location = New System.Drawing.Point(69, 23)
        Me.cboDividerLines.Name = "cboDividerLines"
        Me.cboDividerLines.Size = New System.Drawing.Size(131, 21)
        Me.cboDividerLines.TabIndex = 99
        Me.grpGeneral.Controls.Add(Me.txtLineNumberStep)
        Me.grpGeneral.Controls.Add(Me.lblLineInterval)
        Me.grpGeneral.Controls.Add(Me.chkPrintLineNumbers)
        Me.grpGeneral.Controls.Add(Me.grpResetLineNumbers)
        Me.grpGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGeneral.Location = New System.Drawing.Point(0, 0)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(246, 228)
        Me.grpGeneral.TabIndex = 142
        Me.grpGeneral.TabStop = False
        Me.grpGeneral.Text = "Line Numbers:"
        Me.txtLineNumberStep.DecimalPlaces = 0
        Me.txtLineNumberStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLineNumberStep.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLineNumberStep.Location = New System.Drawing.Point(136, 44)
        Me.txtLineNumberStep.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtLineNumberStep.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLineNumberStep.Name = "txtLineNumberStep"
        Me.txtLineNumberStep.Size = New System.Drawing.Size(64, 20)
        Me.txtLineNumberStep.TabIndex = 1
        Me.txtLineNumberStep.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.lblLineInterval.Location = New System.Drawing.Point(30, 46)
        Me.lblLineInterval.Name = "lblLineInterval"
        Me.lblLineInterval.Size = New System.Drawing.Size(112, 16)
        Me.lblLineInterval.TabIndex = 148
        Me.lblLineInterval.Text = "Line number  interval"
        Me.grpResetLineNumbers.Controls.Add(Me.optResetLineNumbersStartOfProjectItem)
        Me.grpResetLineNumbers.Controls.Add(Me.optResetLineNumbersStartOfPage)
        Me.grpResetLineNumbers.Controls.Add(Me.optResetLineNumbersStartOfProcedure)
        Me.grpResetLineNumbers.Controls.Add(Me.optResetLineNumbersNever)
        Me.grpResetLineNumbers.Location = New System.Drawing.Point(28, 74)
        Me.grpResetLineNumbers.Name = "grpResetLineNumbers"
        Me.grpResetLineNumbers.Size = New System.Drawing.Size(212, 138)
        Me.grpResetLineNumbers.TabIndex = 143
        Me.grpResetLineNumbers.TabStop = False
        Me.grpResetLineNumbers.Text = "Reset line numbers:"
        Me.optResetLineNumbersStartOfProjectItem.Location = New System.Drawing.Point(12, 79)
        Me.optResetLineNumbersStartOfProjectItem.Name = "optResetLineNumbersStartOfProjectItem"
        Me.optResetLineNumbersStartOfProjectItem.Size = New System.Drawing.Size(174, 19)
        Me.optResetLineNumbersStartOfProjectItem.TabIndex = 6
        Me.optResetLineNumbersStartOfProjectItem.Text = "Start of a Project Item"
        Me.optResetLineNumbersStartOfPage.Location = New System.Drawing.Point(12, 60)
        Me.optResetLineNumbersStartOfPage.Name = "optResetLineNumbersStartOfPage"
        Me.optResetLineNumbersStartOfPage.Size = New System.Drawing.Size(174, 19)
        Me.optResetLineNumbersStartOfPage.TabIndex = 5
        Me.optResetLineNumbersStartOfPage.Text = "Start of a Page"
        Me.optResetLineNumbersStartOfProcedure.Location = New System.Drawing.Point(12, 41)
        Me.optResetLineNumbersStartOfProcedure.Name = "optResetLineNumbersStartOfProcedure"
        Me.optResetLineNumbersStartOfProcedure.Size = New System.Drawing.Size(174, 19)
        Me.optResetLineNumbersStartOfProcedure.TabIndex = 4
        Me.optResetLineNumbersStartOfProcedure.Text = "Start of a Procedure"
        Me.optResetLineNumbersNever.Location = New System.Drawing.Point(12, 22)
        Me.optResetLineNumbersNever.Name = "optResetLineNumbersNever"
        Me.optResetLineNumbersNever.Size = New System.Drawing.Size(174, 19)
        Me.optResetLineNumbersNever.TabIndex = 3
        Me.optResetLineNumbersNever.Text = "Never"
        Me.grpLineAttributes.Controls.Add(Me.clrLines)
        Me.grpLineAttributes.Controls.Add(Me.chkPrintConnections)
        Me.grpLineAttributes.Controls.Add(Me.lblLineColor)
        Me.grpLineAttributes.Controls.Add(Me.lblThickness)
        Me.grpLineAttributes.Controls.Add(Me.cboLines)
        Me.grpLineAttributes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLineAttributes.Location = New System.Drawing.Point(0, 0)
        Me.grpLineAttributes.Name = "grpLineAttributes"
        Me.grpLineAttributes.Size = New System.Drawing.Size(246, 228)
        Me.grpLineAttributes.TabIndex = 170
        Me.grpLineAttributes.TabStop = False
        Me.grpLineAttributes.Text = "Connecting Lines:"
        Me.clrLines.Location = New System.Drawing.Point(102, 70)
        Me.clrLines.Name = "clrLines"
        Me.clrLines.Size = New System.Drawing.Size(134, 18)
        Me.clrLines.TabIndex = 4
        Me.lblLineColor.AutoSize = True
        Me.lblLineColor.BackColor = System.Drawing.SystemColors.Control
        Me.lblLineColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLineColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLineColor.Location = New System.Drawing.Point(49, 70)
        Me.lblLineColor.Name = "lblLineColor"
        Me.lblLineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLineColor.Size = New System.Drawing.Size(53, 16)
        Me.lblLineColor.TabIndex = 171
        Me.lblLineColor.Text = "Line color"
        Me.lblLineColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblThickness.AutoSize = True
        Me.lblThickness.BackColor = System.Drawing.SystemColors.Control
        Me.lblThickness.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThickness.Location = New System.Drawing.Point(27, 44)
        Me.lblThickness.Name = "lblThickness"
        Me.lblThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThickness.Size = New System.Drawing.Size(76, 16)
        Me.lblThickness.TabIndex = 170
        Me.lblThickness.Text = "Line thickness"
        Me.lblThickness.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.grpOrientation.Controls.Add(Me.optPortraitOrientation)
        Me.grpOrientation.Controls.Add(Me.optLandscapeOrientation)
        Me.grpOrientation.Controls.Add(Me.imgPortraitOrientation)
        Me.grpOrientation.Controls.Add(Me.imgLandscapeOrientation)
        Me.grpOrientation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpOrientation.Location = New System.Drawing.Point(0, 0)
        Me.grpOrientation.Name = "grpOrientation"
        Me.grpOrientation.Size = New System.Drawing.Size(246, 228)
        Me.grpOrientation.TabIndex = 96
        Me.grpOrientation.TabStop = False
        Me.grpOrientation.Text = "Page Orientation:"
        Me.optPortraitOrientation.BackColor = System.Drawing.SystemColors.Control
        Me.optPortraitOrientation.CausesValidation = False
        Me.optPortraitOrientation.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPortraitOrientation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPortraitOrientation.Location = New System.Drawing.Point(16, 24)
        Me.optPortraitOrientation.Name = "optPortraitOrientation"
        Me.optPortraitOrientation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPortraitOrientation.Size = New System.Drawing.Size(101, 16)
        Me.optPortraitOrientation.TabIndex = 0
        Me.optPortraitOrientation.TabStop = True
        Me.optPortraitOrientation.Text = "P&ortrait"
        Me.optLandscapeOrientation.BackColor = System.Drawing.SystemColors.Control
        Me.optLandscapeOrientation.CausesValidation = False
        Me.optLandscapeOrientation.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLandscapeOrientation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLandscapeOrientation.Location = New System.Drawing.Point(16, 42)
        Me.optLandscapeOrientation.Name = "optLandscapeOrientation"
        Me.optLandscapeOrientation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLandscapeOrientation.Size = New System.Drawing.Size(101, 18)
        Me.optLandscapeOrientation.TabIndex = 1
        Me.optLandscapeOrientation.TabStop = True
        Me.optLandscapeOrientation.Text = "&Landscape"
        Me.imgPortraitOrientation.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgPortraitOrientation.Image = CType(resources.GetObject("imgPortraitOrientation.Image"), System.Drawing.Image)
        Me.imgPortraitOrientation.Location = New System.Drawing.Point(130, 24)
        Me.imgPortraitOrientation.Name = "imgPortraitOrientation"
        Me.imgPortraitOrientation.Size = New System.Drawing.Size(32, 36)
        Me.imgPortraitOrientation.TabIndex = 122
        Me.imgPortraitOrientation.TabStop = False
        Me.imgLandscapeOrientation.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgLandscapeOrientation.Image = CType(resources.GetObject("imgLandscapeOrientation.Image"), System.Drawing.Image)
        Me.imgLandscapeOrientation.Location = New System.Drawing.Point(130, 24)
        Me.imgLandscapeOrientation.Name = "imgLandscapeOrientation"
        Me.imgLandscapeOrientation.Size = New System.Drawing.Size(32, 32)
        Me.imgLandscapeOrientation.TabIndex = 123
        Me.imgLandscapeOrientation.TabStop = False
        Me.imgLandscapeOrientation.Visible = False
        Me.grpPageLayout.Controls.Add(Me.optPageBorderColBottom)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderColTop)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderAll)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderColTopBottom)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderColumns)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderBox)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderTopBottom)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderTop)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderBottom)
        Me.grpPageLayout.Controls.Add(Me.optPageBorderNone)
        Me.grpPageLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPageLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPageLayout.Location = New System.Drawing.Point(0, 0)
        Me.grpPageLayout.Name = "grpPageLayout"
        Me.grpPageLayout.Size = New System.Drawing.Size(246, 228)
        Me.grpPageLayout.TabIndex = 1
        Me.grpPageLayout.TabStop = False
        Me.grpPageLayout.Text = "Page Borders:"
        Me.optPageBorderColBottom.Location = New System.Drawing.Point(10, 190)
        Me.optPageBorderColBottom.Name = "optPageBorderColBottom"
        Me.optPageBorderColBottom.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderColBottom.TabIndex = 9
        Me.optPageBorderColBottom.Text = "Columns and Bottom"
        Me.optPageBorderColTop.Location = New System.Drawing.Point(10, 169)
        Me.optPageBorderColTop.Name = "optPageBorderColTop"
        Me.optPageBorderColTop.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderColTop.TabIndex = 8
        Me.optPageBorderColTop.Text = "Columns and Top"
        Me.optPageBorderAll.Location = New System.Drawing.Point(10, 211)
        Me.optPageBorderAll.Name = "optPageBorderAll"
        Me.optPageBorderAll.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderAll.TabIndex = 7
        Me.optPageBorderAll.Text = "All"
        Me.optPageBorderColTopBottom.Location = New System.Drawing.Point(10, 148)
        Me.optPageBorderColTopBottom.Name = "optPageBorderColTopBottom"
        Me.optPageBorderColTopBottom.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderColTopBottom.TabIndex = 6
        Me.optPageBorderColTopBottom.Text = "Columns, Top and Bottom"
        Me.optPageBorderColumns.Location = New System.Drawing.Point(10, 127)
        Me.optPageBorderColumns.Name = "optPageBorderColumns"
        Me.optPageBorderColumns.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderColumns.TabIndex = 5
        Me.optPageBorderColumns.Text = "Columns"
        Me.optPageBorderBox.Location = New System.Drawing.Point(10, 106)
        Me.optPageBorderBox.Name = "optPageBorderBox"
        Me.optPageBorderBox.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderBox.TabIndex = 4
        Me.optPageBorderBox.Text = "Box"
        Me.optPageBorderTopBottom.Location = New System.Drawing.Point(10, 85)
        Me.optPageBorderTopBottom.Name = "optPageBorderTopBottom"
        Me.optPageBorderTopBottom.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderTopBottom.TabIndex = 3
        Me.optPageBorderTopBottom.Text = "Top and Bottom"
        Me.optPageBorderTop.Location = New System.Drawing.Point(10, 43)
        Me.optPageBorderTop.Name = "optPageBorderTop"
        Me.optPageBorderTop.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderTop.TabIndex = 2
        Me.optPageBorderTop.Text = "Top"
        Me.optPageBorderBottom.Location = New System.Drawing.Point(10, 64)
        Me.optPageBorderBottom.Name = "optPageBorderBottom"
        Me.optPageBorderBottom.Size = New System.Drawing.Size(212, 18)
        Me.optPageBorderBottom.TabIndex = 1
        Me.optPageBorderBottom.Text = "Bottom"
    End Sub

End Class
