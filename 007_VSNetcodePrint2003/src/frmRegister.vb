Option Strict Off
Option Explicit On

''' <summary>
''' Edits the user name and the registration codes, stores them in the options and checks the
''' registrations again.
''' </summary>
Friend Class frmRegister
    Inherits System.Windows.Forms.Form

    Private Const COMPONENT_NAME As String = "frmRegister"

    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents rctSuite As RegistrationCodeTextBox.RegistrationCodeTextBox
    Friend WithEvents rctBasic As RegistrationCodeTextBox.RegistrationCodeTextBox
    Friend WithEvents rctCSharp As RegistrationCodeTextBox.RegistrationCodeTextBox
    Friend WithEvents rctJSharp As RegistrationCodeTextBox.RegistrationCodeTextBox
    Friend WithEvents rctUpgrade As RegistrationCodeTextBox.RegistrationCodeTextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Runs after InitializeComponent, which creates the controls. The fields are filled from
        ' the stored registration, so the dialog opens with the values last saved. cmdOK_Click
        ' writes them back in the same pairs.
        With g_objOptions.Registeration
            txtUserName.Text = .UserName
            rctSuite.RegistrationCode = .RegistrationCode_DeveloperSuite
            rctBasic.RegistrationCode = .RegistrationCode_Basic
            rctCSharp.RegistrationCode = .RegistrationCode_CSharp
            rctJSharp.RegistrationCode = .RegistrationCode_JSharp
            rctUpgrade.RegistrationCode = .UpgradeRegistrationCode
        End With
    End Sub

    Private Sub InitializeComponent()
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.rctSuite = New RegistrationCodeTextBox.RegistrationCodeTextBox
        Me.rctBasic = New RegistrationCodeTextBox.RegistrationCodeTextBox
        Me.rctCSharp = New RegistrationCodeTextBox.RegistrationCodeTextBox
        Me.rctJSharp = New RegistrationCodeTextBox.RegistrationCodeTextBox
        Me.rctUpgrade = New RegistrationCodeTextBox.RegistrationCodeTextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtUserName.Size = New System.Drawing.Size(284, 22)
        AddRow("User name", Me.txtUserName, 0)
        AddRow("Developer Suite", Me.rctSuite, 1)
        AddRow("Visual Basic", Me.rctBasic, 2)
        AddRow("Visual C#", Me.rctCSharp, 3)
        AddRow("Visual J#", Me.rctJSharp, 4)
        AddRow("Upgrade from", Me.rctUpgrade, 5)
        Me.cmdOK.Location = New System.Drawing.Point(252, 210)
        Me.cmdOK.Text = "OK"
        Me.cmdCancel.Location = New System.Drawing.Point(338, 210)
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdOK, Me.cmdCancel})
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(426, 245)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmRegister"
        Me.Text = "Register " & g_ProductDisplayName
    End Sub

    ''' <summary>
    ''' Places a caption label and its control on one row. Rows are 32 units apart, and the label
    ''' sits 3 units lower than the control. For Row 5 that puts the label at y 175 and the control
    ''' at y 172, both at the left of the dialog. The tab order of the input controls follows the
    ''' rows.
    ''' </summary>
    Private Sub AddRow(ByVal Caption As String, ByVal ctl As System.Windows.Forms.Control, ByVal Row As Integer)
        Dim lbl As New System.Windows.Forms.Label
        lbl.Text = Caption
        lbl.Location = New System.Drawing.Point(12, 15 + Row * 32)
        lbl.Size = New System.Drawing.Size(120, 20)
        ctl.Location = New System.Drawing.Point(132, 12 + Row * 32)
        ctl.TabIndex = Row
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lbl, ctl})
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "cmdOK_Click", "")

            ' The six values are stored before validation runs. If ValidateRegistrations throws,
            ' the options keep the new values even though the dialog stays open.
            With g_objOptions.Registeration
                .UserName = txtUserName.Text
                .RegistrationCode_DeveloperSuite = rctSuite.RegistrationCode
                .RegistrationCode_Basic = rctBasic.RegistrationCode
                .RegistrationCode_CSharp = rctCSharp.RegistrationCode
                .RegistrationCode_JSharp = rctJSharp.RegistrationCode
                .UpgradeRegistrationCode = rctUpgrade.RegistrationCode
            End With

            g_objTrace.LogTrace("Validate registrations")
            ' Validation runs on a fresh Connect instance, against the values just stored in the
            ' options.
            Call (New Connect).ValidateRegistrations()

            ' cmdOK has no DialogResult of its own, so the modal dialog closes only here, after
            ' validation returned without an exception. On an exception, ShowError reports it and
            ' the form stays open for another try.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub
End Class
