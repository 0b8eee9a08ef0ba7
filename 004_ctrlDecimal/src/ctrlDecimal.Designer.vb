Partial Class ctrlDecimal
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents NumericUpDown As System.Windows.Forms.NumericUpDown
    Public WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.NumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider
        CType(Me.NumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NumericUpDown
        '
        Me.NumericUpDown.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.NumericUpDown.DecimalPlaces = 2
        Me.NumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDown.Location = New System.Drawing.Point(0, 0)
        Me.NumericUpDown.Maximum = New Decimal(New Integer() {105, 0, 0, 65536})
        Me.NumericUpDown.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDown.Name = "NumericUpDown"
        Me.NumericUpDown.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDown.TabIndex = 0
        Me.NumericUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        Me.ErrorProvider.DataMember = ""
        '
        'ctrlDecimal
        '
        Me.Controls.Add(Me.NumericUpDown)
        Me.Name = "ctrlDecimal"
        Me.Size = New System.Drawing.Size(76, 24)
        CType(Me.NumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
