Partial Class frmExport
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents grpFormat As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnPDF As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnRtf As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHTMLPlain As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHTMLPaged As System.Windows.Forms.RadioButton
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents chkViewExportedFile As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpFormat = New System.Windows.Forms.GroupBox
        Me.rbtnPDF = New System.Windows.Forms.RadioButton
        Me.rbtnRtf = New System.Windows.Forms.RadioButton
        Me.rbtnHTMLPlain = New System.Windows.Forms.RadioButton
        Me.rbtnHTMLPaged = New System.Windows.Forms.RadioButton
        Me.lblFileName = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.chkViewExportedFile = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.grpFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFormat
        '
        Me.grpFormat.Controls.Add(Me.rbtnPDF)
        Me.grpFormat.Controls.Add(Me.rbtnRtf)
        Me.grpFormat.Controls.Add(Me.rbtnHTMLPlain)
        Me.grpFormat.Controls.Add(Me.rbtnHTMLPaged)
        Me.grpFormat.Location = New System.Drawing.Point(8, 8)
        Me.grpFormat.Name = "grpFormat"
        Me.grpFormat.Size = New System.Drawing.Size(376, 72)
        Me.grpFormat.TabIndex = 0
        Me.grpFormat.TabStop = False
        Me.grpFormat.Text = "Format"
        '
        'rbtnPDF
        '
        Me.rbtnPDF.Location = New System.Drawing.Point(12, 20)
        Me.rbtnPDF.Name = "rbtnPDF"
        Me.rbtnPDF.Size = New System.Drawing.Size(170, 20)
        Me.rbtnPDF.TabIndex = 0
        Me.rbtnPDF.Text = "&PDF document"
        '
        'rbtnRtf
        '
        Me.rbtnRtf.Location = New System.Drawing.Point(12, 44)
        Me.rbtnRtf.Name = "rbtnRtf"
        Me.rbtnRtf.Size = New System.Drawing.Size(170, 20)
        Me.rbtnRtf.TabIndex = 1
        Me.rbtnRtf.Text = "&Rich Text (RTF)"
        '
        'rbtnHTMLPlain
        '
        Me.rbtnHTMLPlain.Location = New System.Drawing.Point(196, 20)
        Me.rbtnHTMLPlain.Name = "rbtnHTMLPlain"
        Me.rbtnHTMLPlain.Size = New System.Drawing.Size(170, 20)
        Me.rbtnHTMLPlain.TabIndex = 2
        Me.rbtnHTMLPlain.Text = "&HTML"
        '
        'rbtnHTMLPaged
        '
        Me.rbtnHTMLPaged.Location = New System.Drawing.Point(196, 44)
        Me.rbtnHTMLPaged.Name = "rbtnHTMLPaged"
        Me.rbtnHTMLPaged.Size = New System.Drawing.Size(170, 20)
        Me.rbtnHTMLPaged.TabIndex = 3
        Me.rbtnHTMLPaged.Text = "HTML with p&ages"
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(8, 90)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(60, 20)
        Me.lblFileName.TabIndex = 1
        Me.lblFileName.Text = "&File:"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(68, 88)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(316, 20)
        Me.txtFileName.TabIndex = 2
        '
        'chkViewExportedFile
        '
        Me.chkViewExportedFile.Location = New System.Drawing.Point(68, 114)
        Me.chkViewExportedFile.Name = "chkViewExportedFile"
        Me.chkViewExportedFile.Size = New System.Drawing.Size(316, 20)
        Me.chkViewExportedFile.TabIndex = 3
        Me.chkViewExportedFile.Text = "&View the exported file when done"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(224, 142)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(76, 24)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(308, 142)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(76, 24)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'frmExport
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(392, 174)
        Me.Controls.Add(Me.grpFormat)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.chkViewExportedFile)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export"
        Me.grpFormat.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
