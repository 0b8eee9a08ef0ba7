Imports Belvenex.ColorPicker


Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form

	Friend WithEvents lblLineInterval As System.Windows.Forms.Label
	Friend WithEvents grpResetLineNumbers As System.Windows.Forms.GroupBox
	Friend WithEvents tbMain_Connecting_Lines As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Coversheet As System.Windows.Forms.TabPage
	Friend WithEvents grpWatermarks As System.Windows.Forms.GroupBox
	Friend WithEvents lblWatermarkBitmapFilename As System.Windows.Forms.Label
	Friend WithEvents txtWatermarkBitmapFile As System.Windows.Forms.TextBox
	Friend WithEvents cmdWatermarkBitmapFile As System.Windows.Forms.Button
	Friend WithEvents grpCoversheet As System.Windows.Forms.GroupBox
	Friend WithEvents tbMain_Watermark As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Misc As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Page_Borders As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_PageMargins As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Paper_Size As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Page_Orientation As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Print_Quality As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Line_Spacing As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Duplex_Printing As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Paper_bin As System.Windows.Forms.TabPage
	Friend WithEvents tbMain_Scale_Output As System.Windows.Forms.TabPage
	Friend WithEvents grpScaleOutput As System.Windows.Forms.GroupBox
	Friend WithEvents tbMain_Columns As System.Windows.Forms.TabPage
	Friend WithEvents grpColumns As System.Windows.Forms.GroupBox
	Friend WithEvents tbFontAttributes As System.Windows.Forms.ToolBar
	Friend WithEvents tbrBold As System.Windows.Forms.ToolBarButton
	Friend WithEvents tbrItalic As System.Windows.Forms.ToolBarButton
	Friend WithEvents tbrUnderline As System.Windows.Forms.ToolBarButton
	Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents optPageBorderNone As System.Windows.Forms.RadioButton
    Friend WithEvents optPageBorderBottom As System.Windows.Forms.RadioButton
    Friend WithEvents optPageBorderTop As System.Windows.Forms.RadioButton
    Friend WithEvents optPageBorderTopBottom As System.Windows.Forms.RadioButton
    Friend WithEvents optPageBorderBox As System.Windows.Forms.RadioButton
	Friend WithEvents optPageBorderColumns As System.Windows.Forms.RadioButton
    Friend WithEvents optPageBorderColTopBottom As System.Windows.Forms.RadioButton
    Friend WithEvents optPageBorderAll As System.Windows.Forms.RadioButton
    Friend WithEvents optPageBorderColBottom As System.Windows.Forms.RadioButton
    Friend WithEvents optPageBorderColTop As System.Windows.Forms.RadioButton
    Friend WithEvents optIndexNone As System.Windows.Forms.RadioButton
    Friend WithEvents optIndexEndOfProject As System.Windows.Forms.RadioButton
	Friend WithEvents optIndexEndOfSolution As System.Windows.Forms.RadioButton
	Friend WithEvents optIndexEndOfProjectItem As System.Windows.Forms.RadioButton
	Friend WithEvents optResetLineNumbersNever As System.Windows.Forms.RadioButton
	Friend WithEvents optResetLineNumbersStartOfPage As System.Windows.Forms.RadioButton
	Friend WithEvents optResetLineNumbersStartOfProjectItem As System.Windows.Forms.RadioButton
	Friend WithEvents optResetLineNumbersStartOfProcedure As System.Windows.Forms.RadioButton
	Friend WithEvents grpPreview As System.Windows.Forms.GroupBox
	Friend WithEvents chkCSharpFormatSourceCode As System.Windows.Forms.CheckBox
	Friend WithEvents grpCSharpIndentSettings As System.Windows.Forms.GroupBox
	Friend WithEvents chkBasicFormatSourceCode As System.Windows.Forms.CheckBox
    Friend WithEvents stMain As StatusBar
    Friend WithEvents progress As StatusBarPanel
    Friend WithEvents imgOptions As ImageList
    Friend WithEvents dlgBrowseFolder As FolderBrowserDialog
	Friend WithEvents tbMain_JSharp_Indenting As TabPage
	Friend WithEvents grpJSharpIndenting As GroupBox
	Friend WithEvents chkJSharpFormatSourceCode As CheckBox
	Friend WithEvents optJSharpIndentStyleNone As RadioButton
	Friend WithEvents optJSharpIndentStyleBlock As RadioButton
	Friend WithEvents optJSharpIndentStyleSmart As RadioButton
	Friend WithEvents chkUseEditorFonts As CheckBox
    Friend WithEvents pnlFontButtons As Panel
	Friend WithEvents grpBasicIndentingCurrentSettings As GroupBox
    Friend WithEvents ToolTips As ToolTip
	Friend WithEvents clrDividerLine As ColorPicker
	Friend WithEvents clrFonts As ColorPicker
	Friend WithEvents clrLines As ColorPicker
End Class
