Option Strict Off
Option Explicit On

''' <summary>
''' The About box: the product name and version, and OK.
''' </summary>
Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblProduct As System.Windows.Forms.Label
    ''' <summary>
    ''' OK is both the AcceptButton and the CancelButton, so Enter and Esc each close the box with
    ''' DialogResult.OK.
    ''' </summary>
    Friend WithEvents cmdOK As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblProduct = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblProduct.Location = New System.Drawing.Point(12, 12)
        Me.lblProduct.Size = New System.Drawing.Size(260, 40)
        Me.lblProduct.Text = g_ProductDisplayName & " " & g_ProductVersion
        Me.cmdOK.Location = New System.Drawing.Point(197, 60)
        Me.cmdOK.Text = "OK"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(284, 95)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblProduct, Me.cmdOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmAbout"
        Me.Text = "About " & g_ProductDisplayName
    End Sub
End Class
