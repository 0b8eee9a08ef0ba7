Option Compare Text
Option Explicit On 
Option Strict On

#Region " Imports "

Imports System.IO
Imports System.ComponentModel
Imports CodePrint2003.VSNetUtilities
Imports CP2003 = CodePrint2003


#End Region


#Region " Form - frmOptions "

'******************************************************
' 
' Name:				frmOptions (partial part)
'
' Description:		See Main part.
'
' This Part:		Methods: Initialize
'
' See Main part for complete modification history.
' 
'******************************************************
Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form

#Region " Methods "

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private Sub InitializeComponentPart5()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
		Me.lblMarginBottom.TabIndex = 7
		Me.lblMarginBottom.Text = "B&ottom"
		Me.lblMarginBottom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblMarginLegt.Location = New System.Drawing.Point(30, 96)
		Me.lblMarginLegt.Name = "lblMarginLegt"
		Me.lblMarginLegt.Size = New System.Drawing.Size(37, 14)
		Me.lblMarginLegt.TabIndex = 6
		Me.lblMarginLegt.Text = "&Left"
		Me.lblMarginLegt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblMarginRight.Location = New System.Drawing.Point(30, 120)
		Me.lblMarginRight.Name = "lblMarginRight"
		Me.lblMarginRight.Size = New System.Drawing.Size(37, 16)
		Me.lblMarginRight.TabIndex = 5
		Me.lblMarginRight.Text = "&Right"
		Me.lblMarginRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblMarginTop.Location = New System.Drawing.Point(30, 48)
		Me.lblMarginTop.Name = "lblMarginTop"
		Me.lblMarginTop.Size = New System.Drawing.Size(37, 14)
		Me.lblMarginTop.TabIndex = 4
		Me.lblMarginTop.Text = "&Top"
		Me.lblMarginTop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.tbMain_ExcludeFiles.Controls.Add(Me.grpExcludePattern)
		Me.tbMain_ExcludeFiles.Location = New System.Drawing.Point(4, 4)
		Me.tbMain_ExcludeFiles.Name = "tbMain_ExcludeFiles"
		Me.tbMain_ExcludeFiles.Size = New System.Drawing.Size(246, 228)
		Me.tbMain_ExcludeFiles.TabIndex = 30
		Me.tbMain_ExcludeFiles.Text = "Exclude Files and Folders"
		Me.grpExcludePattern.Controls.Add(Me.rtfExcludeFiles)
		Me.grpExcludePattern.Controls.Add(Me.txtExcludeFiles)
		Me.grpExcludePattern.Location = New System.Drawing.Point(0, 0)
		Me.grpExcludePattern.Name = "grpExcludePattern"
		Me.grpExcludePattern.Size = New System.Drawing.Size(248, 272)
		Me.grpExcludePattern.TabIndex = 0
		Me.grpExcludePattern.TabStop = False
		Me.grpExcludePattern.Text = "Patterns to exclude folders and files:"
		Me.rtfExcludeFiles.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
		Me.rtfExcludeFiles.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.rtfExcludeFiles.Location = New System.Drawing.Point(8, 128)
		Me.rtfExcludeFiles.Name = "rtfExcludeFiles"
		Me.rtfExcludeFiles.Size = New System.Drawing.Size(232, 128)
		Me.rtfExcludeFiles.TabIndex = 1
		Me.rtfExcludeFiles.Text = "Patterns to  exclude folders and files when previewing, printing or exporting a P" & _
			"roject. Each pattern must appear on a separate line. The patterns have the same " & _
			"syntax as the .NET LIKE operator. Patterns that start with ' or // are treated a" & _
			"s comments." & ControlChars.Lf & ControlChars.Lf & "Examples:" & ControlChars.Lf & ControlChars.Lf & "' Exclude all files in folders " & ControlChars.Lf & "' Properties " & _
			" and My Project" & ControlChars.Lf & ControlChars.Lf & "*\Properties\*.*" & ControlChars.Lf & "*\My Project\*.*" & ControlChars.Lf & ControlChars.Lf & "' Exclude all file" & _
			"s with name Assembly" & ControlChars.Lf & "'  and whatever the extension" & ControlChars.Lf & ControlChars.Lf & "*\Assembly.*"
		Me.txtExcludeFiles.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
		Me.txtExcludeFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtExcludeFiles.Location = New System.Drawing.Point(8, 16)
		Me.txtExcludeFiles.Multiline = True
		Me.txtExcludeFiles.Name = "txtExcludeFiles"
		Me.txtExcludeFiles.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtExcludeFiles.Size = New System.Drawing.Size(232, 104)
		Me.txtExcludeFiles.TabIndex = 0
		Me.txtExcludeFiles.Text = ""
		Me.Label13.Location = New System.Drawing.Point(0, 0)
		Me.Label13.Name = "Label13"
		Me.Label13.TabIndex = 0
		Me.trwOptions.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles))
		Me.trwOptions.BackColor = System.Drawing.SystemColors.Window
		Me.trwOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.trwOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.trwOptions.HideSelection = False
		Me.trwOptions.ImageList = Me.imgOptions
		Me.trwOptions.Location = New System.Drawing.Point(2, 4)
		Me.trwOptions.Name = "trwOptions"
		Me.trwOptions.ShowLines = False
		Me.trwOptions.ShowPlusMinus = False
		Me.trwOptions.ShowRootLines = False
		Me.trwOptions.Size = New System.Drawing.Size(250, 290)
		Me.trwOptions.TabIndex = 95
		Me.imgOptions.ImageSize = New System.Drawing.Size(16, 16)
		Me.imgOptions.ImageStream = CType(resources.GetObject("imgOptions.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imgOptions.TransparentColor = System.Drawing.Color.Transparent
		Me.grpPreview.Anchor = (CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
		Me.grpPreview.Controls.Add(Me.vsPrinter)
		Me.grpPreview.Location = New System.Drawing.Point(256, 54)
		Me.grpPreview.Name = "grpPreview"
		Me.grpPreview.Size = New System.Drawing.Size(412, 516)
		Me.grpPreview.TabIndex = 100
		Me.grpPreview.TabStop = False
		Me.grpPreview.Text = "Preview:"
		Me.ToolTips.AutomaticDelay = 5000
		Me.ToolTips.ShowAlways = True
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(668, 606)
		Me.Controls.Add(Me.grpPreview)
		Me.Controls.Add(Me.grpPrinter)
		Me.Controls.Add(Me.pnlButtons)
		Me.Controls.Add(Me.trwOptions)
		Me.Controls.Add(Me.tbMain)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.Name = COMPONENT_NAME
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.fraBitmaps.ResumeLayout(False)
		Me.fraDuples.ResumeLayout(False)
		Me.fraFonts.ResumeLayout(False)
		Me.pnlFontButtons.ResumeLayout(False)
		Me.fraHeader.ResumeLayout(False)
		Me.fraLineSpacing.ResumeLayout(False)
		Me.fraQuality.ResumeLayout(False)
		Me.fraScale.ResumeLayout(False)
		Me.grpDividers.ResumeLayout(False)
		Me.grpDividerLineAttributes.ResumeLayout(False)
		Me.grpGeneral.ResumeLayout(False)
		Me.grpResetLineNumbers.ResumeLayout(False)
		Me.grpLineAttributes.ResumeLayout(False)
		Me.grpOrientation.ResumeLayout(False)
		Me.grpPageLayout.ResumeLayout(False)
		Me.grpPaperSize.ResumeLayout(False)
		Me.grpPrinter.ResumeLayout(False)
		CType(Me.vsPrinter, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpProcedures.ResumeLayout(False)
		Me.grpProduceIndex.ResumeLayout(False)
		Me.grpBasicIndenting.ResumeLayout(False)
		Me.grpBasicIndentingCurrentSettings.ResumeLayout(False)
		CType(Me.txtBasicTabSize, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtBasicIndentSize, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlButtons.ResumeLayout(False)
		CType(Me.progress, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tbMain.ResumeLayout(False)
		Me.tbMain_Page_Orientation.ResumeLayout(False)
		Me.tbMain_Basic_Indenting.ResumeLayout(False)
		Me.tbMain_HTML_Indenting.ResumeLayout(False)
		Me.grpHTMLIndenting.ResumeLayout(False)
		Me.grpHTMLIndentSettings.ResumeLayout(False)
		CType(Me.txtHTMLIndentSize, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHTMLTabSize, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tbMain_CSharp_Indenting.ResumeLayout(False)
		Me.grpCSharpIndenting.ResumeLayout(False)
		Me.grpCSharpIndentSettings.ResumeLayout(False)
		CType(Me.txtCSharpTabSize, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCSharpIndentSize, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tbMain_CSS_Indenting.ResumeLayout(False)
		Me.grpCSSIndenting.ResumeLayout(False)
		Me.grpCSSIndentSettings.ResumeLayout(False)
		CType(Me.txtCSSTabSize, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCSSIndentSize, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tbMain_JSharp_Indenting.ResumeLayout(False)
		Me.grpJSharpIndenting.ResumeLayout(False)
		Me.grpJSharpIndentingCurrentSettings.ResumeLayout(False)
		CType(Me.txtJSharpTabSize, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtJSharpIndentSize, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tbMain_Connecting_Lines.ResumeLayout(False)
		Me.tbMain_Header.ResumeLayout(False)
		Me.tbMain_Paper_bin.ResumeLayout(False)
		Me.tbMain_Coversheet.ResumeLayout(False)
		Me.grpCoversheet.ResumeLayout(False)
		Me.tbMain_Dividers.ResumeLayout(False)
		Me.tbMain_Bitmaps.ResumeLayout(False)
		Me.tbMain_Footer.ResumeLayout(False)
		Me.fraFooter.ResumeLayout(False)
		Me.tbMain_Paper_Size.ResumeLayout(False)
		Me.tbMain_Duplex_Printing.ResumeLayout(False)
		Me.tbMain_Print_Quality.ResumeLayout(False)
		Me.tbMain_Fonts.ResumeLayout(False)
		Me.tbMain_Misc.ResumeLayout(False)
		Me.tbMain_Line_Spacing.ResumeLayout(False)
		Me.tbMain_Watermark.ResumeLayout(False)
		Me.grpWatermarks.ResumeLayout(False)
		Me.tbMain_Columns.ResumeLayout(False)
		Me.grpColumns.ResumeLayout(False)
		Me.tbMain_Page_Borders.ResumeLayout(False)
		Me.tbMain_Scale_Output.ResumeLayout(False)
		Me.grpScaleOutput.ResumeLayout(False)
		Me.tbMain_Line_Numbers.ResumeLayout(False)
		Me.tbMain_PageMargins.ResumeLayout(False)
		Me.grpMargins.ResumeLayout(False)
		Me.tbMain_ExcludeFiles.ResumeLayout(False)
		Me.grpExcludePattern.ResumeLayout(False)
		Me.grpPreview.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

#End Region


End Class
#End Region
