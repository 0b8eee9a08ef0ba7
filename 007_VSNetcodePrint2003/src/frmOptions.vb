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
    Friend WithEvents optLandscapeOrientation As System.Windows.Forms.RadioButton
    Friend WithEvents grpMargins As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblMarginBottom As System.Windows.Forms.Label
    Friend WithEvents lblMarginLegt As System.Windows.Forms.Label
    Friend WithEvents lblMarginRight As System.Windows.Forms.Label
    Friend WithEvents lblMarginTop As System.Windows.Forms.Label
    Friend WithEvents grpDividerLineAttributes As System.Windows.Forms.GroupBox
    Friend WithEvents lblDividerColor As System.Windows.Forms.Label
    Friend WithEvents optLineSpacingSingle As System.Windows.Forms.RadioButton
    Friend WithEvents lblLineThickness As System.Windows.Forms.Label
    Friend WithEvents optDuplexVertical As System.Windows.Forms.RadioButton
    Friend WithEvents cboDividerLines As System.Windows.Forms.ComboBox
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
    Friend WithEvents optPrintQualityDraft As System.Windows.Forms.RadioButton
    Friend WithEvents optCSharpIndentStyleBlock As System.Windows.Forms.RadioButton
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
    Friend WithEvents tbAlignment As System.Windows.Forms.ToolBar
    Friend WithEvents cmbHeaderCentre As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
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
    Friend WithEvents cboMeasuringSystem As System.Windows.Forms.ComboBox
    Friend WithEvents lblCenterFooter As System.Windows.Forms.Label
    Friend WithEvents tbLeftAlignBitmap As System.Windows.Forms.ToolBarButton
    Friend WithEvents cboLines As System.Windows.Forms.ComboBox
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboFontName As System.Windows.Forms.ComboBox
    Friend WithEvents cboBmFileExtensions As System.Windows.Forms.ComboBox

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
    Private m_PaperBins() As String                          '+ the coresponding paperbin strings
    ''' <summary>
    ''' Microsoft.VisualBasic.Collection indexes from 1, not 0, and compares string keys without
    ''' regard to case. Add throws ArgumentException when a key is already present. The field is
    ''' Nothing until a Collection is created, so it must be created before the first Add.
    ''' </summary>
    Private m_FontKeys As VB.Collection
    Private m_LaclsFontName As String

    ''' <summary>
    ''' A Boolean field starts False, so all four loading flags read as not loading until code
    ''' sets them.
    ''' </summary>
    Private m_LoadingFont As Boolean
    Private m_LoadingOptions As Boolean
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
End Class
