Partial Class frmPreview
#Region "Windows フォーム デザイナで生成されたコード "
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
	Friend WithEvents pbrProject As System.Windows.Forms.ProgressBar
	Friend WithEvents lblProject As System.Windows.Forms.Label
	Friend WithEvents pbrProjectItem As System.Windows.Forms.ProgressBar
	Friend WithEvents lblProjectItem As System.Windows.Forms.Label
	Friend WithEvents pbrMember As System.Windows.Forms.ProgressBar
	Friend WithEvents lblMember As System.Windows.Forms.Label
	Friend WithEvents txtProject As System.Windows.Forms.TextBox
	Friend WithEvents txtProjectItem As System.Windows.Forms.TextBox
	Friend WithEvents lPage As System.Windows.Forms.Label
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents lblPageCount As System.Windows.Forms.Label
	Friend WithEvents txtMember As System.Windows.Forms.TextBox
	Friend WithEvents pnlProgress As System.Windows.Forms.Panel
	Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
	Friend WithEvents rtfPicture As System.Windows.Forms.RichTextBox
	Friend WithEvents imgToolbar As System.Windows.Forms.ImageList
	Friend WithEvents vsPrinter As AxVSPrinter7Lib.AxVSPrinter
	Friend WithEvents picWatermark As System.Windows.Forms.PictureBox
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents cmdTwoPages As System.Windows.Forms.Button
	Friend WithEvents cmdActualPage As System.Windows.Forms.Button
	Friend WithEvents cmdFullPage As System.Windows.Forms.Button
	Friend WithEvents cmbZoomMode As System.Windows.Forms.ComboBox
	Friend WithEvents cmdZoom As System.Windows.Forms.Button
	Friend WithEvents cmdPrint As System.Windows.Forms.Button
	Friend WithEvents cmbZoom As System.Windows.Forms.ComboBox
	Friend WithEvents lblPage As System.Windows.Forms.Label
	Friend WithEvents cmdPageNext As System.Windows.Forms.Button
	Friend WithEvents cmdPagePrevious As System.Windows.Forms.Button
	Friend WithEvents cmdFirstPage As System.Windows.Forms.Button
	Friend WithEvents cmdPageLast As System.Windows.Forms.Button
	Friend WithEvents imgOutlines As System.Windows.Forms.ImageList
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents pnlIndexProgress As System.Windows.Forms.Panel
	Friend WithEvents txtIndex As System.Windows.Forms.TextBox
	Friend WithEvents pbrIndex As System.Windows.Forms.ProgressBar
	Friend WithEvents lblIndexing As System.Windows.Forms.Label
	Friend WithEvents vsPDF As AxVSPDFLib.AxVSPDF
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更可能です。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPreview))
        Me.pnlToolbar = New System.Windows.Forms.Panel
        Me.lblPage = New System.Windows.Forms.Label
        Me.cmdPageNext = New System.Windows.Forms.Button
        Me.imgToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdPagePrevious = New System.Windows.Forms.Button
        Me.cmdFirstPage = New System.Windows.Forms.Button
        Me.cmdPageLast = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdTwoPages = New System.Windows.Forms.Button
        Me.cmdActualPage = New System.Windows.Forms.Button
        Me.cmdFullPage = New System.Windows.Forms.Button
        Me.cmbZoomMode = New System.Windows.Forms.ComboBox
        Me.cmdZoom = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmbZoom = New System.Windows.Forms.ComboBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.rtfPicture = New System.Windows.Forms.RichTextBox
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlIndexProgress = New System.Windows.Forms.Panel
        Me.lblIndexing = New System.Windows.Forms.Label
        Me.txtIndex = New System.Windows.Forms.TextBox
        Me.pbrIndex = New System.Windows.Forms.ProgressBar
        Me.txtMember = New System.Windows.Forms.TextBox
        Me.lblPageCount = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lPage = New System.Windows.Forms.Label
        Me.txtProjectItem = New System.Windows.Forms.TextBox
        Me.txtProject = New System.Windows.Forms.TextBox
        Me.lblMember = New System.Windows.Forms.Label
        Me.lblProjectItem = New System.Windows.Forms.Label
        Me.pbrProjectItem = New System.Windows.Forms.ProgressBar
        Me.lblProject = New System.Windows.Forms.Label
        Me.pbrProject = New System.Windows.Forms.ProgressBar
        Me.pbrMember = New System.Windows.Forms.ProgressBar
        Me.picWatermark = New System.Windows.Forms.PictureBox
        Me.imgOutlines = New System.Windows.Forms.ImageList(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.vsPrinter = New AxVSPrinter7Lib.AxVSPrinter
        Me.vsPDF = New AxVSPDFLib.AxVSPDF
        Me.pnlToolbar.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.pnlIndexProgress.SuspendLayout()
        CType(Me.vsPrinter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsPDF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlToolbar
        '
        Me.pnlToolbar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.pnlToolbar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlToolbar.Controls.Add(Me.lblPage)
        Me.pnlToolbar.Controls.Add(Me.cmdPageNext)
        Me.pnlToolbar.Controls.Add(Me.cmdPagePrevious)
        Me.pnlToolbar.Controls.Add(Me.cmdFirstPage)
        Me.pnlToolbar.Controls.Add(Me.cmdPageLast)
        Me.pnlToolbar.Controls.Add(Me.cmdClose)
        Me.pnlToolbar.Controls.Add(Me.cmdTwoPages)
        Me.pnlToolbar.Controls.Add(Me.cmdActualPage)
        Me.pnlToolbar.Controls.Add(Me.cmdFullPage)
        Me.pnlToolbar.Controls.Add(Me.cmbZoomMode)
        Me.pnlToolbar.Controls.Add(Me.cmdZoom)
        Me.pnlToolbar.Controls.Add(Me.cmdPrint)
        Me.pnlToolbar.Controls.Add(Me.cmbZoom)
        Me.pnlToolbar.ForeColor = System.Drawing.SystemColors.Control
        Me.pnlToolbar.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolbar.Name = "pnlToolbar"
        Me.pnlToolbar.Size = New System.Drawing.Size(770, 28)
        Me.pnlToolbar.TabIndex = 1
        '
        'lblPage
        '
        Me.lblPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPage.ForeColor = System.Drawing.Color.Black
        Me.lblPage.Location = New System.Drawing.Point(436, 2)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(70, 22)
        Me.lblPage.TabIndex = 11
        Me.lblPage.Text = "999 of 999"
        Me.lblPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdPageNext
        '
        Me.cmdPageNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPageNext.ImageIndex = 2
        Me.cmdPageNext.ImageList = Me.imgToolbar
        Me.cmdPageNext.Location = New System.Drawing.Point(506, 2)
        Me.cmdPageNext.Name = "cmdPageNext"
        Me.cmdPageNext.Size = New System.Drawing.Size(29, 22)
        Me.cmdPageNext.TabIndex = 14
        '
        'imgToolbar
        '
        Me.imgToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgToolbar.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgToolbar.ImageStream = CType(resources.GetObject("imgToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToolbar.TransparentColor = System.Drawing.Color.White
        '
        'cmdPagePrevious
        '
        Me.cmdPagePrevious.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPagePrevious.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPagePrevious.ImageIndex = 1
        Me.cmdPagePrevious.ImageList = Me.imgToolbar
        Me.cmdPagePrevious.Location = New System.Drawing.Point(406, 2)
        Me.cmdPagePrevious.Name = "cmdPagePrevious"
        Me.cmdPagePrevious.Size = New System.Drawing.Size(29, 22)
        Me.cmdPagePrevious.TabIndex = 13
        '
        'cmdFirstPage
        '
        Me.cmdFirstPage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFirstPage.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdFirstPage.ImageIndex = 0
        Me.cmdFirstPage.ImageList = Me.imgToolbar
        Me.cmdFirstPage.Location = New System.Drawing.Point(376, 2)
        Me.cmdFirstPage.Name = "cmdFirstPage"
        Me.cmdFirstPage.Size = New System.Drawing.Size(29, 22)
        Me.cmdFirstPage.TabIndex = 12
        '
        'cmdPageLast
        '
        Me.cmdPageLast.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPageLast.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPageLast.ImageIndex = 3
        Me.cmdPageLast.ImageList = Me.imgToolbar
        Me.cmdPageLast.Location = New System.Drawing.Point(536, 2)
        Me.cmdPageLast.Name = "cmdPageLast"
        Me.cmdPageLast.Size = New System.Drawing.Size(30, 22)
        Me.cmdPageLast.TabIndex = 15
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Wheat
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClose.ForeColor = System.Drawing.Color.Black
        Me.cmdClose.Location = New System.Drawing.Point(661, 2)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(84, 22)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.Text = "&Close"
        '
        'cmdTwoPages
        '
        Me.cmdTwoPages.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTwoPages.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdTwoPages.ImageIndex = 9
        Me.cmdTwoPages.ImageList = Me.imgToolbar
        Me.cmdTwoPages.Location = New System.Drawing.Point(72, 2)
        Me.cmdTwoPages.Name = "cmdTwoPages"
        Me.cmdTwoPages.Size = New System.Drawing.Size(33, 22)
        Me.cmdTwoPages.TabIndex = 2
        '
        'cmdActualPage
        '
        Me.cmdActualPage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdActualPage.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdActualPage.ImageIndex = 6
        Me.cmdActualPage.ImageList = Me.imgToolbar
        Me.cmdActualPage.Location = New System.Drawing.Point(36, 2)
        Me.cmdActualPage.Name = "cmdActualPage"
        Me.cmdActualPage.Size = New System.Drawing.Size(33, 22)
        Me.cmdActualPage.TabIndex = 1
        '
        'cmdFullPage
        '
        Me.cmdFullPage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFullPage.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdFullPage.ImageIndex = 7
        Me.cmdFullPage.ImageList = Me.imgToolbar
        Me.cmdFullPage.Location = New System.Drawing.Point(2, 2)
        Me.cmdFullPage.Name = "cmdFullPage"
        Me.cmdFullPage.Size = New System.Drawing.Size(33, 22)
        Me.cmdFullPage.TabIndex = 0
        '
        'cmbZoomMode
        '
        Me.cmbZoomMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZoomMode.ItemHeight = 13
        Me.cmbZoomMode.Location = New System.Drawing.Point(184, 2)
        Me.cmbZoomMode.Name = "cmbZoomMode"
        Me.cmbZoomMode.Size = New System.Drawing.Size(108, 21)
        Me.cmbZoomMode.TabIndex = 3
        '
        'cmdZoom
        '
        Me.cmdZoom.Enabled = False
        Me.cmdZoom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdZoom.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdZoom.ImageIndex = 5
        Me.cmdZoom.ImageList = Me.imgToolbar
        Me.cmdZoom.Location = New System.Drawing.Point(150, 2)
        Me.cmdZoom.Name = "cmdZoom"
        Me.cmdZoom.Size = New System.Drawing.Size(32, 22)
        Me.cmdZoom.TabIndex = 9
        '
        'cmdPrint
        '
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.ImageIndex = 4
        Me.cmdPrint.ImageList = Me.imgToolbar
        Me.cmdPrint.Location = New System.Drawing.Point(588, 2)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(33, 22)
        Me.cmdPrint.TabIndex = 9
        '
        'cmbZoom
        '
        Me.cmbZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZoom.ItemHeight = 13
        Me.cmbZoom.Location = New System.Drawing.Point(292, 2)
        Me.cmbZoom.Name = "cmbZoom"
        Me.cmbZoom.Size = New System.Drawing.Size(61, 21)
        Me.cmbZoom.TabIndex = 4
        '
        'rtfPicture
        '
        Me.rtfPicture.Location = New System.Drawing.Point(628, 218)
        Me.rtfPicture.Name = "rtfPicture"
        Me.rtfPicture.Size = New System.Drawing.Size(117, 80)
        Me.rtfPicture.TabIndex = 3
        Me.rtfPicture.Text = ""
        Me.rtfPicture.Visible = False
        '
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProgress.Controls.Add(Me.PictureBox1)
        Me.pnlProgress.Controls.Add(Me.txtMember)
        Me.pnlProgress.Controls.Add(Me.lblPageCount)
        Me.pnlProgress.Controls.Add(Me.cmdCancel)
        Me.pnlProgress.Controls.Add(Me.lPage)
        Me.pnlProgress.Controls.Add(Me.txtProjectItem)
        Me.pnlProgress.Controls.Add(Me.txtProject)
        Me.pnlProgress.Controls.Add(Me.lblMember)
        Me.pnlProgress.Controls.Add(Me.lblProjectItem)
        Me.pnlProgress.Controls.Add(Me.pbrProjectItem)
        Me.pnlProgress.Controls.Add(Me.lblProject)
        Me.pnlProgress.Controls.Add(Me.pbrProject)
        Me.pnlProgress.Controls.Add(Me.pbrMember)
        Me.pnlProgress.Controls.Add(Me.pnlIndexProgress)
        Me.pnlProgress.ForeColor = System.Drawing.Color.LightGray
        Me.pnlProgress.Location = New System.Drawing.Point(206, 172)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(322, 180)
        Me.pnlProgress.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(341, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 64
        Me.PictureBox1.TabStop = False
        '
        'pnlIndexProgress
        '
        Me.pnlIndexProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlIndexProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlIndexProgress.Controls.Add(Me.lblIndexing)
        Me.pnlIndexProgress.Controls.Add(Me.txtIndex)
        Me.pnlIndexProgress.Controls.Add(Me.pbrIndex)
        Me.pnlIndexProgress.Location = New System.Drawing.Point(10, 54)
        Me.pnlIndexProgress.Name = "pnlIndexProgress"
        Me.pnlIndexProgress.Size = New System.Drawing.Size(306, 94)
        Me.pnlIndexProgress.TabIndex = 29
        '
        'lblIndexing
        '
        Me.lblIndexing.AutoSize = True
        Me.lblIndexing.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndexing.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblIndexing.Location = New System.Drawing.Point(56, 8)
        Me.lblIndexing.Name = "lblIndexing"
        Me.lblIndexing.Size = New System.Drawing.Size(190, 17)
        Me.lblIndexing.TabIndex = 34
        Me.lblIndexing.Text = "Generating index. Please wait...."
        Me.lblIndexing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIndex
        '
        Me.txtIndex.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIndex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIndex.ForeColor = System.Drawing.Color.Navy
        Me.txtIndex.Location = New System.Drawing.Point(16, 32)
        Me.txtIndex.Name = "txtIndex"
        Me.txtIndex.Size = New System.Drawing.Size(264, 13)
        Me.txtIndex.TabIndex = 33
        Me.txtIndex.TabStop = False
        Me.txtIndex.Text = ""
        '
        'pbrIndex
        '
        Me.pbrIndex.Location = New System.Drawing.Point(16, 48)
        Me.pbrIndex.Name = "pbrIndex"
        Me.pbrIndex.Size = New System.Drawing.Size(264, 12)
        Me.pbrIndex.Step = 1
        Me.pbrIndex.TabIndex = 30
        '
        'txtMember
        '
        Me.txtMember.BackColor = System.Drawing.Color.White
        Me.txtMember.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMember.ForeColor = System.Drawing.Color.Navy
        Me.txtMember.Location = New System.Drawing.Point(86, 112)
        Me.txtMember.Name = "txtMember"
        Me.txtMember.Size = New System.Drawing.Size(224, 13)
        Me.txtMember.TabIndex = 26
        Me.txtMember.TabStop = False
        Me.txtMember.Text = ""
        '
        'lblPageCount
        '
        Me.lblPageCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPageCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageCount.ForeColor = System.Drawing.Color.Black
        Me.lblPageCount.Location = New System.Drawing.Point(86, 150)
        Me.lblPageCount.Name = "lblPageCount"
        Me.lblPageCount.Size = New System.Drawing.Size(72, 18)
        Me.lblPageCount.TabIndex = 25
        Me.lblPageCount.Text = "999 of 999"
        Me.lblPageCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.ForeColor = System.Drawing.Color.Black
        Me.cmdCancel.Location = New System.Drawing.Point(256, 150)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(54, 20)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Cancel"
        '
        'lPage
        '
        Me.lPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lPage.ForeColor = System.Drawing.Color.Black
        Me.lPage.Location = New System.Drawing.Point(10, 150)
        Me.lPage.Name = "lPage"
        Me.lPage.Size = New System.Drawing.Size(73, 18)
        Me.lPage.TabIndex = 13
        Me.lPage.Text = "Page"
        Me.lPage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProjectItem
        '
        Me.txtProjectItem.BackColor = System.Drawing.Color.White
        Me.txtProjectItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProjectItem.ForeColor = System.Drawing.Color.Navy
        Me.txtProjectItem.Location = New System.Drawing.Point(86, 85)
        Me.txtProjectItem.Name = "txtProjectItem"
        Me.txtProjectItem.Size = New System.Drawing.Size(224, 13)
        Me.txtProjectItem.TabIndex = 11
        Me.txtProjectItem.TabStop = False
        Me.txtProjectItem.Text = ""
        '
        'txtProject
        '
        Me.txtProject.BackColor = System.Drawing.Color.White
        Me.txtProject.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProject.ForeColor = System.Drawing.Color.Navy
        Me.txtProject.Location = New System.Drawing.Point(86, 55)
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(224, 13)
        Me.txtProject.TabIndex = 10
        Me.txtProject.TabStop = False
        Me.txtProject.Text = ""
        '
        'lblMember
        '
        Me.lblMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMember.ForeColor = System.Drawing.Color.Black
        Me.lblMember.Location = New System.Drawing.Point(10, 110)
        Me.lblMember.Name = "lblMember"
        Me.lblMember.Size = New System.Drawing.Size(73, 18)
        Me.lblMember.TabIndex = 8
        Me.lblMember.Text = "Member"
        Me.lblMember.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProjectItem
        '
        Me.lblProjectItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectItem.ForeColor = System.Drawing.Color.Black
        Me.lblProjectItem.Location = New System.Drawing.Point(10, 81)
        Me.lblProjectItem.Name = "lblProjectItem"
        Me.lblProjectItem.Size = New System.Drawing.Size(73, 18)
        Me.lblProjectItem.TabIndex = 6
        Me.lblProjectItem.Text = "Project Item"
        Me.lblProjectItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbrProjectItem
        '
        Me.pbrProjectItem.Location = New System.Drawing.Point(86, 98)
        Me.pbrProjectItem.Name = "pbrProjectItem"
        Me.pbrProjectItem.Size = New System.Drawing.Size(224, 12)
        Me.pbrProjectItem.Step = 1
        Me.pbrProjectItem.TabIndex = 5
        '
        'lblProject
        '
        Me.lblProject.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProject.ForeColor = System.Drawing.Color.Black
        Me.lblProject.Location = New System.Drawing.Point(10, 53)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(73, 18)
        Me.lblProject.TabIndex = 4
        Me.lblProject.Text = "Project"
        Me.lblProject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbrProject
        '
        Me.pbrProject.Location = New System.Drawing.Point(86, 68)
        Me.pbrProject.Name = "pbrProject"
        Me.pbrProject.Size = New System.Drawing.Size(224, 12)
        Me.pbrProject.Step = 1
        Me.pbrProject.TabIndex = 3
        '
        'pbrMember
        '
        Me.pbrMember.Location = New System.Drawing.Point(86, 129)
        Me.pbrMember.Name = "pbrMember"
        Me.pbrMember.Size = New System.Drawing.Size(224, 12)
        Me.pbrMember.Step = 1
        Me.pbrMember.TabIndex = 7
        '
        'picWatermark
        '
        Me.picWatermark.Location = New System.Drawing.Point(618, 314)
        Me.picWatermark.Name = "picWatermark"
        Me.picWatermark.Size = New System.Drawing.Size(122, 134)
        Me.picWatermark.TabIndex = 7
        Me.picWatermark.TabStop = False
        Me.picWatermark.Visible = False
        '
        'imgOutlines
        '
        Me.imgOutlines.ImageSize = New System.Drawing.Size(11, 11)
        Me.imgOutlines.ImageStream = CType(resources.GetObject("imgOutlines.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgOutlines.TransparentColor = System.Drawing.Color.Transparent
        '
        'vsPrinter
        '
        Me.vsPrinter.Location = New System.Drawing.Point(4, 32)
        Me.vsPrinter.Name = "vsPrinter"
        Me.vsPrinter.OcxState = CType(resources.GetObject("vsPrinter.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vsPrinter.Size = New System.Drawing.Size(764, 480)
        Me.vsPrinter.TabIndex = 8
        '
        'vsPDF
        '
        Me.vsPDF.Enabled = True
        Me.vsPDF.Location = New System.Drawing.Point(544, 388)
        Me.vsPDF.Name = "vsPDF"
        Me.vsPDF.OcxState = CType(resources.GetObject("vsPDF.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vsPDF.Size = New System.Drawing.Size(26, 26)
        Me.vsPDF.TabIndex = 9
        '
        'frmPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(770, 655)
        Me.Controls.Add(Me.vsPDF)
        Me.Controls.Add(Me.picWatermark)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.rtfPicture)
        Me.Controls.Add(Me.pnlToolbar)
        Me.Controls.Add(Me.vsPrinter)
        Me.ForeColor = System.Drawing.Color.LightGray
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "VS.NetcodePrint Preview"
        Me.pnlToolbar.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlIndexProgress.ResumeLayout(False)
        CType(Me.vsPrinter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsPDF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
