Option Strict Off
Option Explicit On

''' <summary>
''' Shown after an output run when the project's language is not registered: tells that this is
''' the evaluation version and offers the Register form.
''' </summary>
Friend Class frmRegisterNag
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdRegister As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblMessage = New System.Windows.Forms.Label
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Size = New System.Drawing.Size(340, 60)
        Me.lblMessage.Text = "This is the evaluation version of " & g_ProductDisplayName & ". It prints only the first pages of each project, with an evaluation watermark. Register to remove these limits."
        Me.cmdRegister.Location = New System.Drawing.Point(196, 80)
        Me.cmdRegister.Text = "&Register"
        Me.cmdClose.Location = New System.Drawing.Point(277, 80)
        Me.cmdClose.Text = "Close"
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AcceptButton = Me.cmdRegister
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(364, 115)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMessage, Me.cmdRegister, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmRegisterNag"
        Me.Text = g_ProductDisplayName & " Evaluation Version"
    End Sub

    ''' <summary>
    ''' Enter also lands here, because cmdRegister is the AcceptButton. The result of the Register
    ''' dialog is not checked, so the notice closes after either OK or Cancel.
    ''' </summary>
    Private Sub cmdRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        Dim oForm As New frmRegister
        oForm.ShowDialog()
        Me.Close()
    End Sub
End Class
