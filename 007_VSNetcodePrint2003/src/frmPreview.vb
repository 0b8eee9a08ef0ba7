' Hosts a print-preview window around a printer control: it restores and saves window placement
' and zoom settings, offers page navigation and printing, and drives the progress meters shown
' while a document is generated. The control's page, column, footer and document events call back
' into the code processor, the connection drawer and the watermark routines, so each new page gets
' its cursor reset, header and footer, watermark and connection lines. State is shared through
' globals such as g_objOptions, g_vsPrinter, g_fCancelPrinting and g_ClosePreview, which the
' Cancel and Close buttons and the Closing handler raise while a job runs. Printing the requested
' page range, and leaving out the evaluation watermark, depend on the current project's language
' being registered; otherwise output is limited and marked.
Option Compare Text
Option Strict Off
Option Explicit On 

Imports System.ComponentModel
Friend Class frmPreview
	Inherits System.Windows.Forms.Form
	
	Private Const COMPONENT_NAME As String = "frmPreview"
	''' <summary>
	''' Mirror of lblPageCount.Text; setPageCount and the PageCount setter keep the two in step.
	''' </summary>
	Dim m_PageCount As String = ""
	
	Private m_Preview As Boolean
	Dim CX1, Cy1 As Integer
	Dim CX2, Cy2 As Integer
	Dim CurrentLineCount, LineNumberMargin As Integer
	Dim MemberProgressCounter As Integer
	
	Private m_GeneratingPreview As Boolean
	Private m_ShowFormBitmapMessage As Boolean
	
	Private Const SE_ERR_FNF As Integer = 2
	Private Const SE_ERR_PNF As Integer = 3
	Private Const SE_ERR_ACCESSDENIED As Integer = 5
	Private Const SE_ERR_OOM As Integer = 8
	Private Const SE_ERR_DLLNOTFOUND As Integer = 32
	Private Const SE_ERR_SHARE As Integer = 26
	Private Const SE_ERR_ASSOCINCOMPLETE As Integer = 27
	Private Const SE_ERR_DDETIMEOUT As Integer = 28
	Private Const SE_ERR_DDEFAIL As Integer = 29
	Private Const SE_ERR_DDEBUSY As Integer = 30
	Private Const SE_ERR_NOASSOC As Integer = 31
	Private Const ERROR_BAD_FORMAT As Integer = 11
	
	Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' Restores window placement and zoom from the saved options and fills the zoom lists. Setting
	''' the SelectedIndex of either combo raises its SelectedIndexChanged handler, so those handlers
	''' run here too and apply the zoom to the control.
	''' </summary>
	Private Sub frmPreview_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim stStage As String = ""
		Dim intZoom As Integer
		
		Try
			g_objTrace.SetContext(COMPONENT_NAME, "frmPreview_Load", "")
			
			Dim stPrintFileName As String = ""
			
			Me.Text = g_ProductDisplayName
			
			g_ClosePreview = False
			
			pnlProgress.Visible = False
			pnlIndexProgress.Visible = False
			
			' Coordinates are stored as "Left,Top,Height,Width", which is the order the Closing
			' handler writes them. The extra comma guarantees at least two elements even for an
			' empty setting. For example, "10,20,600,800" splits into five parts and is applied,
			' while an empty string splits into two and the saved placement is skipped.
			Dim saCoordinates As String() = Split(g_objOptions.Preview.WindowCoordinates & ",", ",")
			
			If saCoordinates.Length > 3 Then
				With Me
					.Left = CInt(saCoordinates(0))
					.Top = CInt(saCoordinates(1))
					.Height = CInt(saCoordinates(2))
					.Width = CInt(saCoordinates(3))
				End With
			End If
			
			stStage = "Load zoom combo"
			With cmbZoom
				
				.BeginUpdate()
				' 200 down to 25 in steps of 5 gives 36 entries, from "200%" to "25%".
				For intZoom = 200 To 25 Step -5
					
					.Items.Add(CStr(intZoom) & "%")
				Next 
				.EndUpdate()
			End With
			
			
			stStage = "Load ZoomMode list"
			
			With cmbZoomMode
				.BeginUpdate()
				
				' The list order must match the control's ZoomMode values, because the selected
				' index is assigned straight to ZoomMode (see frmPreview_Load and
				' cmbZoomMode_SelectedIndexChanged). Inserting or reordering items changes which mode
				' each entry selects.
				.Items.Add("Percentage")
				.Items.Add("Thumbnails")
				.Items.Add("Two Pages")
				.Items.Add("Whole Page")
				.Items.Add("Page Width")
				.Items.Add("Stretch")
				.EndUpdate()
			End With
			
			With vsPrinter
				
				.Zoom = g_objOptions.Preview.Zoom
				.ZoomMode = g_objOptions.Preview.ZoomMode
				
				' The percentage box is usable only in the Percentage mode.
				cmbZoom.Enabled = (.ZoomMode = VSPrinter7Lib.ZoomModeSettings.zmPercentage)
				
				' FindString returns -1 for a saved zoom that is not in the list (for example
				' 137), which leaves the box with no selection; the control still uses the saved
				' value set above.
				cmbZoom.SelectedIndex = cmbZoom.FindString(CStr(g_objOptions.Preview.Zoom) & "%")
				
				cmbZoomMode.SelectedIndex = .ZoomMode
				
				
			End With
			
			m_ShowFormBitmapMessage = True
			
			
			
			ToolTip.AutoPopDelay = 5000
			ToolTip.InitialDelay = 1000
			ToolTip.ReshowDelay = 500
			
			ToolTip.ShowAlways = True
			
			ToolTip.SetToolTip(Me.cmdActualPage, "Show actual page")
			ToolTip.SetToolTip(Me.cmdClose, "Close this window")
			ToolTip.SetToolTip(Me.cmdFirstPage, "Show first page")
			ToolTip.SetToolTip(Me.cmdFullPage, "Show full page")
			ToolTip.SetToolTip(Me.cmdPageLast, "Goto last page")
			ToolTip.SetToolTip(Me.cmdPageNext, "Goto next page")
			ToolTip.SetToolTip(Me.cmdPagePrevious, "Goto previous page")
			ToolTip.SetToolTip(Me.cmdPrint, "Print contents of preview window")
			ToolTip.SetToolTip(Me.cmdTwoPages, "Show two pages")
			ToolTip.SetToolTip(Me.cmdZoom, "Zoom preview")
			ToolTip.SetToolTip(Me.cmbZoomMode, "set zoom mode")
			ToolTip.SetToolTip(Me.cmbZoom, "Set zoom percentage")
			
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	
	''' <summary>
	''' From the first page on, lets the connection drawer finish lines that run across the page
	''' break. This event is also handled by vsPrinter_EndPage, so both run on each page end.
	''' </summary>
	Private Sub vsPrinter_EndPageEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.EndPage
		
		If vsPrinter.PageCount > 0 Then
			If g_objDrawConnections Is Nothing = False Then
				g_objDrawConnections.DrawConnections(clsDrawConnections.ConnectionReasons.NEW_PAGE)
			End If
			
		End If
		
	End Sub
	
	
	''' <summary>
	''' Runs at the start of each page. The cursor is moved to the top-left of the margins before
	''' the watermark and the header are drawn, so everything printed afterwards on this page starts
	''' from there.
	''' </summary>
	Private Sub vsPrinter_NewPageEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.NewPageEvent
		
		' Code to begin the page goes here.
		
		If g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PAGE Then
			g_LineNumber = 1
		End If
		
		With vsPrinter
			.GetMargins()
			.CurrentX = .X1
			.CurrentY = .MarginTop
			.CurrentLine = 1
			
		End With
		
		
		' The watermark is drawn before the header and any page text, so those are drawn after it.
		PrintWatermark()
		
		' Counts pages for the table of contents and marks the new page as blank until something
		' is printed on it.
		g_TocPageNumber = g_TocPageNumber + 1
		g_CurrentPageIsBlank = True
		
		
		g_objCodeProcessor.PrintPageHeaderFooter(PAGE_EVENTS.PAGE_EVENT_NEW_PAGE)
		
		Call UpdateStatusPage("")
		
		
		
	End Sub
	
	
	
	''' <summary>
	''' Builds the "current of total" caption, such as "3 of 12", and writes it to both the
	''' page-count label (through PageCount) and lblPage. An empty NewPage means the control's
	''' current preview page is used.
	''' </summary>
	Private Sub UpdateStatusPage(ByVal NewPage As String)
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "UpdateStatusPage", "")
			
			Dim stPageInfo As String
			stPageInfo = ""
			
			If NewPage = "" Then
				stPageInfo = vsPrinter.PreviewPage
				
			Else
				
				stPageInfo = NewPage
				
			End If
			
			stPageInfo = stPageInfo & " of " & vsPrinter.PageCount.ToString
			
			Me.PageCount = stPageInfo
			
			lblPage.Text = stPageInfo
			
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	
	
	''' <summary>
	''' Strips the "%" and applies the number as the zoom, so "150%" becomes 150. If nothing is
	''' selected, CStr(Nothing) yields "", the zoom is left unchanged and is simply saved again.
	''' </summary>
	Private Sub cmbZoom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbZoom.SelectedIndexChanged
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmbZoom_SelectedIndexChanged", "")
			
			Dim stZoom As String = ""
			stZoom = CStr(cmbZoom.SelectedItem)
			
			If stZoom.EndsWith("%") Then
				stZoom = Before(stZoom, "%")
			End If
			
			If IsNumeric(stZoom) Then
				vsPrinter.Zoom = CDbl(stZoom)
				
			End If
			
			g_objOptions.Preview.Zoom = vsPrinter.Zoom
			
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	Private Sub cmdFirstPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFirstPage.Click
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmdFirstPage_Click", "")
			vsPrinter.PreviewPage = 1
			
			Call UpdateStatusPage("")
			
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	Private Sub cmdPagePrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPagePrevious.Click
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmdPagePrevious_Click", "")
			
			' The previous and next buttons do nothing at the first and last page, so PreviewPage
			' stays within 1..PageCount.
			If vsPrinter.PreviewPage > 1 Then
				vsPrinter.PreviewPage = vsPrinter.PreviewPage - 1
				
				Call UpdateStatusPage("")
				
			End If
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	
	
	Private Sub cmdPageNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPageNext.Click
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmdPageNext_Click", "")
			
			If vsPrinter.PreviewPage + 1 <= vsPrinter.PageCount Then
				vsPrinter.PreviewPage = vsPrinter.PreviewPage + 1
				
				Call UpdateStatusPage("")
				
			End If
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	
	Private Sub cmdPageLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPageLast.Click
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmdPageNext_Click", "")
			
			vsPrinter.PreviewPage = vsPrinter.PageCount
			
			Call UpdateStatusPage("")
			
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Asks for the page range and copies, then prints with the control hidden so it does not
	''' repaint during the job. The print button stays disabled until the job ends or fails, and the
	''' Catch block restores both the control and the button.
	''' </summary>
	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmdPageNext_Click", "")
			
			
			' Get pages to print
			
			Dim fromPage As Integer = 1
			Dim ToPage As Integer = 1
			Dim Copies As Integer = 1
			Dim WritePrintToPDF As Boolean = False
			cmdPrint.Enabled = False
			
			With vsPrinter
				If GetPrintParameters(fromPage, ToPage, Copies) Then
					
					' The full requested range and copy count are used only when the project's
					' language is registered.
					If isVBProject(g_CurrentProject) And g_RegisteredLanguages.Basic Then
						
						.Copies = Copies
						
						.Visible = False
						Call .PrintDoc(False, fromPage, ToPage)
						.Visible = True
						
						
					ElseIf isCSharpProject(g_CurrentProject) And g_RegisteredLanguages.CSharp Then
						
						.Copies = Copies
						
						.Visible = False
						Call .PrintDoc(False, fromPage, ToPage)
						.Visible = True
						
					ElseIf isJSharpProject(g_CurrentProject) And g_RegisteredLanguages.JSharp Then
						
						.Copies = Copies
						
						.Visible = False
						Call .PrintDoc(False, fromPage, ToPage)
						.Visible = True
						
						
						
					ElseIf isASPProject(g_CurrentProject) And g_RegisteredLanguages.ASP Then
						
						.Copies = Copies
						
						.Visible = False
						Call .PrintDoc(False, fromPage, ToPage)
						.Visible = True
						
					Else
						' Not vb, just print  everything and hope for the best
						
						If ToPage > 2 Then
							ToPage = 2
						End If
						
						.Visible = False
						Call .PrintDoc(False, 1, ToPage) ' only print two pages otherwise evaluation message will be thrown
						.Visible = True
					End If
				End If
				
			End With
			cmdPrint.Enabled = True
			
		Catch excError As Exception
			
			vsPrinter.Visible = True
			cmdPrint.Enabled = True
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	''' <summary>
	''' While a document is being produced, StartDocEvent has changed this button's caption to
	''' "&amp;Cancel", so a click raises the cancel flag instead of closing the window.
	''' </summary>
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		If cmdClose.Text = "&Cancel" Then
			g_fCancelPrinting = True
			cmdCancel.Text = "&Close"
		Else
			Me.Close()
		End If
	End Sub
	
	Private Sub frmPreview_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		
		With vsPrinter
			
			' While the control reports ReadyState rsBusy, closing is refused and the cancel flags are
			' raised instead. Window coordinates are saved only on a close that goes through.
			If .ReadyState = VSPrinter7Lib.ReadyStateSettings.rsBusy Then
				
				eventArgs.Cancel = True
				cmdCancel.Text = "&Close"
				g_ClosePreview = True
				g_fCancelPrinting = True
				
			Else
				g_objOptions.Preview.WindowCoordinates = CStr(Me.Left) & "," & CStr(Me.Top) & "," & CStr(Me.Height) & "," & CStr(Me.Width)
				g_objOptions.SaveOptions()
			End If
			
		End With
	End Sub
	
	''' <summary>
	''' Guard against re-entry: setting cmbZoomMode.SelectedIndex inside Synchronise raises
	''' cmbZoomMode_SelectedIndexChanged, which sets ZoomMode again.
	''' </summary>
	Dim m_Synchronising As Boolean
	
	
	''' <summary>
	''' Moves the zoom-mode list to match the control's current ZoomMode, mapping each mode to a
	''' list index.
	''' </summary>
	Private Sub Synchronise()
		If m_Synchronising Then Exit Sub
		m_Synchronising = True
		
		With vsPrinter
			Select Case .ZoomMode
				Case VSPrinter7Lib.ZoomModeSettings.zmPageWidth
					cmbZoomMode.SelectedIndex = 4
				Case VSPrinter7Lib.ZoomModeSettings.zmWholePage
					cmbZoomMode.SelectedIndex = 4
				Case VSPrinter7Lib.ZoomModeSettings.zmTwoPages
					cmbZoomMode.SelectedIndex = 2
				Case VSPrinter7Lib.ZoomModeSettings.zmThumbnail
					cmbZoomMode.SelectedIndex = 1
				Case Else
					cmbZoomMode.SelectedIndex = 5
			End Select
		End With
		m_Synchronising = False
	End Sub
	
	Private Sub vsPrinter_AfterUserPage(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.AfterUserPage
		
		Call UpdateStatusPage("")
		
	End Sub
	
	
	''' <summary>
	''' For projects whose language is not registered, or not recognised, reaching page 2 of a real
	''' print or export raises both cancel flags. Previews are not stopped this way. The end-of-page
	''' header and footer are printed in every case.
	''' </summary>
	Private Sub vsPrinter_BeforeFooter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.BeforeFooter
		
		
		If isVBProject(g_CurrentProject) And g_RegisteredLanguages.Basic Then
			
			
		ElseIf isCSharpProject(g_CurrentProject) And g_RegisteredLanguages.CSharp Then
			
			
		ElseIf isJSharpProject(g_CurrentProject) And g_RegisteredLanguages.JSharp Then
			
			
		ElseIf isASPProject(g_CurrentProject) And g_RegisteredLanguages.ASP Then
			
		Else
			
			If vsPrinter.CurrentPage >= 2 And (g_CurrentOperation <> enOperations.PREVIEW_OPERATION Or g_ExportFile <> "") Then
				
				
				g_fCancelPrinting = True
				g_CancelledDueToUnregisteredVersion = True
				
				
			End If
			
		End If
		
		g_objCodeProcessor.PrintPageHeaderFooter(PAGE_EVENTS.PAGE_EVENT_END_PAGE)
		
	End Sub
	
	''' <summary>
	''' The caption is written to Text rather than selected from the list, so a zoom that is not a
	''' list entry, such as 137%, still shows.
	''' </summary>
	Private Sub vsPrinter_AfterUserZoom(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.AfterUserZoom
		
		' Stored first, so the switch to Percentage below keeps the user's zoom.
		g_objOptions.Preview.Zoom = vsPrinter.Zoom
		cmbZoomMode.SelectedIndex = 0
		With cmbZoom
			
			.Text = vsPrinter.Zoom & "%"
		End With
		
	End Sub
	
	''' <summary>
	''' Turns the control's error code into a message box. Unknown codes get a generic message.
	''' </summary>
	Private Sub vsPrinter_ErrorEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.ErrorEvent
		
		Dim stStage As String = ""
		Select Case vsPrinter.Error
			
			Case VSPrinter7Lib.PrinterErrorSettings.peOneJob        ' only one printer job per key allowed
				MsgBox("Print/preview already open", vbOKOnly, Nothing)
				
			Case VSPrinter7Lib.PrinterErrorSettings.peNoPrinters    'printer not available
				MsgBox("Printer is not available", vbOKOnly, Nothing)
				
			Case VSPrinter7Lib.PrinterErrorSettings.peSafeMode    'can't access disk when running in browser safety mode
				MsgBox("Can't access disk when running in browser safety mode", vbOKOnly, Nothing)
				
			Case VSPrinter7Lib.PrinterErrorSettings.peNotResponding
				
				MsgBox("Printer is not responding", vbOKOnly, Nothing)
				
			Case VSPrinter7Lib.PrinterErrorSettings.peNoRender    'Control does not support Rendering
				MsgBox("Control does not support Rendering", vbOKOnly, Nothing)
				
			Case VSPrinter7Lib.PrinterErrorSettings.peUserAbort ' user aborted the printing
				MsgBox("User aborted the print/preview", vbOKOnly, Nothing)
				
			' No message is shown for peUserClick; a page ended by the user's click is silent.
			Case VSPrinter7Lib.PrinterErrorSettings.peUserClick ' page terminated by user's click
				
			Case Else
				MsgBox("Print preview(): Unexpected Printer error", vbOKOnly, Nothing)
		End Select
		
	End Sub
	
	
	''' <summary>
	''' StartDocEvent and EndDocEvent together switch the Close button between "&amp;Cancel" and
	''' "&amp;Close" and disable printing for the length of a document.
	''' </summary>
	Private Sub vsPrinter_StartDocEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.StartDocEvent
		
		cmdPrint.Enabled = False
		cmdClose.Text = "&Cancel"
	End Sub
	
	Private Sub vsPrinter_EndDocEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.EndDocEvent
		
		cmdPrint.Enabled = True
		cmdClose.Text = "&Close"
		
	End Sub
	
	''' <summary>
	''' Centres the progress panel and fits the preview control under the toolbar. For example, with
	''' a 800 by 600 form and a toolbar 40 high at the top, the control gets Top 40, Width 790 and
	''' Height 515. Errors from odd sizes, such as a minimised form, are ignored.
	''' </summary>
	Private Sub frmPreview_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		
		Try
			
			With pnlProgress
				
				.Left = (Me.Width - .Width) / 2
				.Top = (Me.Height - .Height) / 2
			End With
			
			
			With vsPrinter
				
				.Top = pnlToolbar.Height + pnlToolbar.Top
				
				.Left = 0
				.Width = (Me.Width - (.Left)) - 10
				.Height = (Me.Height - (.Top) - pnlToolbar.Height) - 5
				
				
			End With
			
		Catch excError As Exception
			
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Index 0 (Percentage) re-enables the percentage box and puts back the saved zoom. Every index
	''' is then assigned straight to ZoomMode and saved, so the list order defines the modes.
	''' </summary>
	Private Sub cmbZoomMode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbZoomMode.SelectedIndexChanged
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmbZoomMode_SelectedIndexChanged", "")
			
			Select Case cmbZoomMode.SelectedIndex
				Case 0
					cmbZoom.Enabled = True
					vsPrinter.Zoom = g_objOptions.Preview.Zoom
				Case Else
					cmbZoom.Enabled = False
			End Select
			
			vsPrinter.ZoomMode = cmbZoomMode.SelectedIndex
			
			
			
			Call UpdateStatusPage("")
			
			g_objOptions.Preview.ZoomMode = vsPrinter.ZoomMode
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	
	Private Sub cmdActualPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActualPage.Click
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmdActualPage_Click", "")
			
			' Index 4 is "Page Width" in the list built by frmPreview_Load.
			cmbZoomMode.SelectedIndex = 4
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	
	Private Sub cmdFullPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFullPage.Click
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmdFullPage_Click", "")
			
			' Index 3 is "Whole Page".
			cmbZoomMode.SelectedIndex = 3
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	Private Sub cmdTwoPages_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTwoPages.Click
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "cmdFullPage_Click", "")
			
			' Index 2 is "Two Pages".
			cmbZoomMode.SelectedIndex = 2
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	''' <summary>
	''' These write-only properties set the captions of the text boxes that also serve as the
	''' progress-meter titles.
	''' </summary>
	Friend WriteOnly Property setProjectName() As String
		Set(ByVal Value As String)
			txtProject.Text = Value
		End Set
	End Property
	
	
	
	
	
	Friend WriteOnly Property setProjectItemName() As String
		Set(ByVal Value As String)
			txtProjectItem.Text = Value
		End Set
	End Property
	
	Friend WriteOnly Property setMemberName() As String
		Set(ByVal Value As String)
			txtMember.Text = Value
		End Set
	End Property
	
	''' <summary>
	''' Draws the configured bitmap file on the current page of g_vsPrinter, sized to the area
	''' between X1 and X2 and between Y1 and Y2. Nothing is drawn when no file is configured or
	''' while the cover sheet is being printed.
	''' </summary>
	Friend Sub PrintWatermark()
		
		Dim stStage As String = ""
		
		Try
			
			g_objTrace.SetContext(COMPONENT_NAME, "PrintWatermark", "")
			Dim objBitmap As System.Drawing.Bitmap
			
			
			
			If Trim(g_objOptions.General.WatermarkBitmapFile) <> "" Then
				
				
				If g_CurrentPrintingMode = enPrinting.PRINTING_COVERSHEET Then
					
					
				Else
					Try
						With g_vsPrinter
							
							Dim objPictures As clsPictures = New clsPictures
							
							' The bitmap is loaded into CalcPicture before the offsets are
							' computed, then released after DrawPicture, which draws from the file
							' name again.
							objBitmap = System.Drawing.Bitmap.FromFile(g_objOptions.General.WatermarkBitmapFile)
							
							.CalcPicture = objBitmap
							
							
							Dim iPictureLeft As Integer = ((.PageWidth - .X2) - .X1) / 2
							Dim iPictureTop As Integer = ((.PageHeight - .Y2) - .Y1) / 2
							
							
							objPictures.DrawPicture(g_objOptions.General.WatermarkBitmapFile, iPictureLeft, iPictureTop, .X2 - .X1, .Y2 - .Y1)
							
							
							objBitmap.Dispose()
							
							objPictures = Nothing
							
						End With
						
					Catch excWatermark As Exception
						
						If Not objBitmap Is Nothing Then objBitmap.Dispose()
						With vsPrinter
							Dim stMessage As String = ""
							stMessage = "Failure to render Watermark. Error= " & CStr(Err.Number) & "/" & Err.Description & " File name ='" & g_objOptions.General.WatermarkBitmapFile & "'"
							Dim iMessageWidth As Integer = CInt(.get_TextWidth(stMessage))
							.TextBox(stMessage, (.PageWidth - iMessageWidth) / 2, (.PageHeight - picWatermark.Height) / 2, iMessageWidth, .get_TextHeight("A"), True)
						End With
						
					End Try
				End If
			End If
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Draws the evaluation message in large red text along the page diagonal. It saves the
	''' caller's font settings, changes them for the message, and restores them on both the normal
	''' and the error path. The cursor is then reset to the top-left margin, as at the start of a
	''' page.
	''' </summary>
	Friend Sub DrawEvaluationWatermark()
		
		Dim lAngle As Long
		Dim iOffset As Integer
		Dim iFontBold As Integer
		Dim iFontItalic As Integer
		Dim stFontName As String = ""
		Dim iFontSize As Integer
		Dim iFontUnderline As Integer
		Dim iLineSpacing As Integer
		Dim stMessage As String = EMsg
		Dim iDiagonal As Integer
		Dim iTextHeight As Integer
		Dim iTextWidth As Integer
		Dim iTextAngle As Integer
		Dim clrTextColor As System.Drawing.Color
		Dim iLeft As Integer
		Dim iX As Integer
		Dim iTop As Integer
		Dim iY As Integer
		
		Try
			
			With g_vsPrinter
				
				' Remember the current font settings
				iFontSize = CInt(.FontSize)
				stFontName = .FontName
				clrTextColor = .TextColor
				iTextAngle = .TextAngle
				iFontItalic = CInt(.FontItalic)
				iFontBold = CInt(.FontBold)
				iFontUnderline = CInt(.FontUnderline)
				iLineSpacing = CInt(.LineSpacing)
				
				.FontSize = 32
				.FontName = "Impact"
				.FontItalic = False
				.FontBold = False
				.FontUnderline = False
				.LineSpacing = 100
				
				iTextWidth = CInt(.get_TextWidth(stMessage) / 2 + 720)
				iTextHeight = CInt(.get_TextHeight("A"))
				
				' CLng rounds the arc tangent to a whole number of radians. On a page taller than
				' it is wide the ratio is above 1, the angle lies between 0.785 and 1.571, and
				' lAngle becomes 1.
				lAngle = CLng(Math.Atan(.PageHeight / .PageWidth))
				' Pythagoras gives the diagonal length. For a 12240 by 15840 page it is about
				' 20018.
				iDiagonal = CInt(Math.Sqrt(.PageWidth * .PageWidth + .PageHeight * .PageHeight))
				
				' Half of what remains of the diagonal after the text width; it is stepped along
				' the angle from the bottom-left corner to find where the text starts.
				iOffset = CInt((iDiagonal - iTextWidth) / 2)
				iX = CInt(iOffset * Math.Cos(lAngle))
				iY = CInt(iOffset * Math.Sin(lAngle))
				
				iLeft = CInt(iX - iTextHeight * Math.Cos(90 - lAngle))
				iTop = CInt(.PageHeight - iY - iTextHeight * Math.Sin(90 - lAngle))
				
				' Radians are converted to degrees times ten; with lAngle = 1 this is 573.
				.TextAngle = CShort(lAngle * 180 / 3.14159265358979 * 10)
				.TextColor = System.Drawing.Color.Red
				
				.GetMargins()
				.TextBox(stMessage, iLeft, iTop, iTextWidth + 100, 0, True)
				
				' Restore the font settings
				.FontSize = iFontSize
				.FontName = stFontName
				.TextColor = clrTextColor
				.TextAngle = 0
				.FontItalic = CBool(iFontItalic)
				.FontBold = CBool(iFontBold)
				.FontUnderline = CBool(iFontUnderline)
				.LineSpacing = iLineSpacing
				
				.GetMargins()
				.CurrentX = .X1
				.CurrentY = .MarginTop
				.CurrentLine = 1
				
			End With
			
		Catch excError As Exception
			
			With g_vsPrinter
				
				.FontSize = iFontSize
				.FontName = stFontName
				.TextColor = clrTextColor
				.TextAngle = 0
				.FontItalic = CBool(iFontItalic)
				.FontBold = CBool(iFontBold)
				.FontUnderline = CBool(iFontUnderline)
				.LineSpacing = iLineSpacing
				
				.GetMargins()
				.CurrentX = .X1
				.CurrentY = .MarginTop
				.CurrentLine = 1
				
			End With
			
		End Try
		
	End Sub
	
	Private ReadOnly Property EMsg() As String
		
		Get
			' Text drawn by DrawEvaluationWatermark.
			EMsg = "Evaluation Version Prints Only " & CStr(3) & " Pages"
			
		End Get
	End Property
	
	Friend WriteOnly Property Preview() As Boolean
		
		Set(ByVal Value As Boolean)
			
			m_Preview = Value
			
		End Set
	End Property
	
	Private m_PrintingCodeLine As Boolean
	
	
	
	Private m_colTocTags As New Collection()
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		g_fCancelPrinting = True
		
	End Sub
	
	''' <summary>
	''' Selects the progress bar and title box for the given meter, shows the panels it needs, and
	''' resets the bar. Maximum is Max + 1 and never below 2, so Max 10 gives 11 and Max 0 or less
	''' gives 2. The bar starts at 1. Errors are swallowed so progress display never stops a print.
	''' </summary>
	Friend Sub StartProgress(ByVal ProgressMeter As enProgressMeter, ByVal Max As Long, ByVal Title As String)
		
		Dim pbrProgress As System.Windows.Forms.ProgressBar = Nothing
		Dim iMax As Integer
		Dim textControl As System.Windows.Forms.TextBox = Nothing
		
		Try
			
			Select Case ProgressMeter
				
				Case enProgressMeter.pmPROJECT
					
					pbrProgress = pbrProject
					textControl = txtProject
					pnlProgress.Visible = True
					pnlIndexProgress.Visible = False
					
				Case enProgressMeter.pmPROJECT_ITEM
					
					pbrProgress = pbrProjectItem
					textControl = txtProjectItem
					pnlProgress.Visible = True
					pnlIndexProgress.Visible = False
					
				Case enProgressMeter.pmMEMBER
					
					pbrProgress = pbrMember
					textControl = txtMember
					pnlProgress.Visible = True
					pnlIndexProgress.Visible = False
					
				Case enProgressMeter.pmINDEX
					
					pbrProgress = pbrIndex
					textControl = txtIndex
					pnlProgress.Visible = True
					pnlIndexProgress.Visible = True
					pnlIndexProgress.BringToFront()
					
			End Select
			
			iMax = Max + 1
			If iMax <= 1 Then
				iMax = 2
			End If
			
			With pbrProgress
				.Minimum = 1
				.Maximum = iMax
				.Visible = True
				.Value = 1
				.Step = 1
			End With
			
			textControl.Text = Title
			
		Catch excError As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' A CurrentValue of 0 is raised to 1 because the bar's Minimum is 1. Values at or above
	''' Maximum are ignored, title included: with Maximum 11, a value of 10 is shown and 11 is not.
	''' Blank titles leave the old caption.
	''' </summary>
	Friend Sub ShowProgress(ByVal ProgressMeter As enProgressMeter, ByVal CurrentValue As Integer, ByVal Title As String)
		
		Dim pbrProgress As System.Windows.Forms.ProgressBar = Nothing
		
		Dim textControl As System.Windows.Forms.TextBox = Nothing
		
		Try
			
			Select Case ProgressMeter
				
				Case enProgressMeter.pmPROJECT
					
					pbrProgress = pbrProject
					textControl = txtProject
					
				Case enProgressMeter.pmPROJECT_ITEM
					
					pbrProgress = pbrProjectItem
					textControl = txtProjectItem
					
				Case enProgressMeter.pmMEMBER
					
					pbrProgress = pbrMember
					textControl = txtMember
					
				Case enProgressMeter.pmINDEX
					
					pbrProgress = pbrIndex
					textControl = txtIndex
				Case Else
					
					Debug.Assert(False)
					
			End Select
			
			If CurrentValue = 0 Then
				CurrentValue = 1
			End If
			
			If CurrentValue < pbrProgress.Maximum Then
				pbrProgress.Value = CurrentValue
				If Title.Trim.Equals("") = False Then
					textControl.Text = Title
				End If
				
			End If
			
			' Pumping window messages here lets clicks on Cancel reach their handlers and set
			' g_fCancelPrinting while a long job is running.
			DoEvents()
			
		Catch excError As Exception
			
		End Try
		
	End Sub
	
	
	
	''' <summary>
	''' Hides the outer panel only when the project meter ends, and hides both panels when the index
	''' meter ends. The item and member meters just clear the bar's text.
	''' </summary>
	Friend Sub EndProgress(ByVal ProgressMeter As enProgressMeter)
		
		Dim pbrProgress As System.Windows.Forms.ProgressBar = Nothing
		
		Try
			
			Select Case ProgressMeter
				
				Case enProgressMeter.pmPROJECT
					pbrProgress = pbrProject
					pnlProgress.Visible = False
					
				Case enProgressMeter.pmPROJECT_ITEM
					pbrProgress = pbrProjectItem
				Case enProgressMeter.pmMEMBER
					pbrProgress = pbrMember
				Case enProgressMeter.pmINDEX
					pbrProgress = pbrIndex
					pnlIndexProgress.Visible = False
					pnlProgress.Visible = False
				Case Else
					Debug.Assert(False)
			End Select
			
			pbrProgress.Text = ""
			
		Catch excError As Exception
			
		End Try
		
	End Sub
	
	''' <summary>
	''' An empty title leaves the existing caption in place.
	''' </summary>
	Friend Sub SetTitle(ByVal ProgressMeter As enProgressMeter, ByVal Title As String)
		
		Dim textControl As System.Windows.Forms.TextBox = Nothing
		
		Try
			
			Select Case ProgressMeter
				
				Case enProgressMeter.pmPROJECT
					textControl = txtProject
					
				Case enProgressMeter.pmPROJECT_ITEM
					textControl = txtProjectItem
				Case enProgressMeter.pmMEMBER
					textControl = txtMember
				Case Else
					Debug.Assert(False)
			End Select
			
			If Title.Equals("") = False Then
				textControl.Text = Title
			End If
			
		Catch excError As Exception
			
		End Try
		
	End Sub
	
	Friend Sub setPageCount(ByVal Value As String)
		lblPageCount.Text = Value
		m_PageCount = Value
	End Sub
	
	Friend Property PageCount() As String
		Get
			PageCount = lblPageCount.Text
		End Get
		Set(ByVal Value As String)
			m_PageCount = Value
			lblPageCount.Text = Value
		End Set
	End Property
	
	''' <summary>
	''' This handler and cmdCancel_Click both handle cmdCancel.Click, so one click runs both, and
	''' each sets the same cancel flag.
	''' </summary>
	Private Sub cmdCancelIndex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		g_fCancelPrinting = True
		
	End Sub
	
	''' <summary>
	''' Row 1 is printed bold. Every other row clears bold explicitly so it does not carry over from
	''' the first row.
	''' </summary>
	Private Sub vsPrinter_BeforeTableCell(ByVal eventSender As System.Object, ByVal eventArgs As AxVSPrinter7Lib._IVSPrinterEvents_BeforeTableCellEvent) Handles vsPrinter.BeforeTableCell
		
		If eventArgs.row = 1 Then
			vsPrinter.FontBold = True
		Else
			vsPrinter.FontBold = False
		End If
		eventArgs.keepFiring = True
	End Sub
	
	
	Private Sub vsPrinter_ReadyStateChange(ByVal eventSender As System.Object, ByVal eventArgs As AxVSPrinter7Lib._IVSPrinterEvents_ReadyStateChangeEvent) Handles vsPrinter.ReadyStateChange
		
		If vsPrinter.ReadyState = VSPrinter7Lib.ReadyStateSettings.rsReady Then
			cmdCancel.Text = "&Close"
		End If
		
	End Sub
	
	''' <summary>
	''' Chooses the watermark for each finished page. Projects in an unregistered language, or no
	''' current project at all, get the evaluation message. All other projects get the configured
	''' bitmap. The end-of-page header and footer are then printed.
	''' </summary>
	Private Sub vsPrinter_EndPage(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.EndPage
		
		If Not (g_CurrentProject Is Nothing) Then
			If isVBProject(g_CurrentProject) And g_RegisteredLanguages.Basic = False Then
				DrawEvaluationWatermark()
			ElseIf isCSharpProject(g_CurrentProject) And g_RegisteredLanguages.CSharp = False Then
				DrawEvaluationWatermark()
			ElseIf isJSharpProject(g_CurrentProject) And g_RegisteredLanguages.JSharp = False Then
				DrawEvaluationWatermark()
			ElseIf isASPProject(g_CurrentProject) And g_RegisteredLanguages.ASP = False Then
				DrawEvaluationWatermark()
			Else
				' Print the watermark using picture box
				Call PrintWatermark()
			End If
			
		Else
			DrawEvaluationWatermark()
		End If
		
		g_objCodeProcessor.PrintPageHeaderFooter(PAGE_EVENTS.PAGE_EVENT_END_PAGE)
		
	End Sub
	
	
	''' <summary>
	''' Fills the ByRef page range and copy count from the control's print dialog. It returns False
	''' when the device is "Display", when the dialog is not confirmed, or when an error occurs. A
	''' copy count of 0 or less is raised to 1.
	''' </summary>
	Friend Function GetPrintParameters(ByRef fromPage As Integer, ByRef ToPage As Integer, ByRef Copies As Integer) As Boolean
		Dim stStage As String = ""
		
		Try
			g_objTrace.SetContext(COMPONENT_NAME, "GetPrintParameters", "")
			
			With g_vsPrinter
				
				If .Device = "Display" Then
					MsgBox("The current printing device is set to 'Display'." & vbCrLf & "Please select a valid printer using the Options from the menu", vbExclamation + vbMsgBoxSetForeground)
					GetPrintParameters = False
					Exit Function
					
				End If
				
				stStage = "Call PrintDialog"
				If .PrintDialog(2) Then
					
					fromPage = .PrintDialog(100)
					ToPage = .PrintDialog(101)
					Copies = .Copies
					If Copies <= 0 Then
						Copies = 1
					End If
					
					
					GetPrintParameters = True
					
				Else
					
					GetPrintParameters = False
					
				End If
				
			End With
			
		Catch excError As Exception
			
			Call ShowError(excError, stStage)
			GetPrintParameters = False
		End Try
		
	End Function
	
	''' <summary>
	''' Wrapper so that callers outside the form can pump messages during long loops.
	''' </summary>
	Friend Sub DoEvents()
		
		Call System.Windows.Forms.Application.DoEvents()
		
	End Sub
	
	''' <summary>
	''' At each new column the cursor goes to that column's left margin, and the margin is recorded
	''' in g_ColumnStart, indexed by column number. From the second column on, the connection drawer
	''' is told about the column break.
	''' </summary>
	Private Sub vsPrinter_NewColumnEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsPrinter.NewColumnEvent
		
		With g_vsPrinter
			
			.GetMargins()
			.CurrentX = .X1
			
			g_ColumnStart(.CurrentColumn) = .X1
			
		End With
		
		
		If vsPrinter.CurrentColumn > 1 Then
			If g_objDrawConnections Is Nothing = False Then
				g_objDrawConnections.DrawConnections(clsDrawConnections.ConnectionReasons.NEW_COLUMN)
			End If
			
		End If
		
	End Sub
	
	
End Class
