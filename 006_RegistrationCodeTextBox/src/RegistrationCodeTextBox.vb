' A user control that splits a registration code across five text boxes. Key presses in every box
' pass through one filter that admits only letters, digits, backspace and tab. A text change that
' leaves a box at four characters moves focus to the next box, and entering any box selects its
' contents. The RegistrationCode property joins the boxes with dashes on read and splits a
' dash-separated string across them on write. SetFocus starts entry at the first box.
Partial Public Class RegistrationCodeTextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each KeyPress handler defers to HandleKeyPress, so all five boxes accept the same
    ''' characters.
    ''' </summary>
    Private Sub txtCode1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode1.KeyPress
        HandleKeyPress(e)
    End Sub

    Private Sub txtCode2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode2.KeyPress
        HandleKeyPress(e)
    End Sub

    Private Sub txtCode3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode3.KeyPress
        HandleKeyPress(e)
    End Sub

    Private Sub txtCode4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode4.KeyPress
        HandleKeyPress(e)
    End Sub

    Private Sub txtCode5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcode5.KeyPress
        HandleKeyPress(e)
    End Sub

    ''' <summary>
    ''' Each TextChanged handler names the box that follows its own. The fifth passes Nothing, so
    ''' filling it moves focus nowhere.
    ''' </summary>
    Private Sub txtCode1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode1.TextChanged
        HandleTextChange(sender, txtCode2)
    End Sub

    Private Sub txtCode2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode2.TextChanged
        HandleTextChange(sender, txtCode3)
    End Sub

    Private Sub txtCode3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode3.TextChanged
        HandleTextChange(sender, txtCode4)
    End Sub

    Private Sub txtCode4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode4.TextChanged
        HandleTextChange(sender, txtcode5)
    End Sub

    Private Sub txtCode5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcode5.TextChanged
        HandleTextChange(sender, Nothing)
    End Sub

    Private Sub HandleKeyPress(ByRef e As KeyPressEventArgs)
        Dim c As Char = e.KeyChar

        ' Chr(8) is backspace and Chr(9) is tab; letting them through keeps editing and tabbing
        ' between boxes working, while setting Handled drops any other character, such as a dash
        ' or a space.
        If (c >= "A"c And c <= "Z"c) OrElse (c >= "a"c And c <= "z"c) OrElse (c >= "0"c And c <= "9"c) OrElse (c = Chr(8)) OrElse (c = Chr(9)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub HandleTextChange(ByVal ctl As System.Windows.Forms.TextBox, ByVal NextCtl As TextBox)
        If Not (NextCtl Is Nothing) Then
            ' The test is for exactly four characters, so focus moves as soon as the fourth
            ' character arrives.
            If ctl.Text.Length = 4 Then
                NextCtl.Focus()
            End If
        End If

    End Sub

    Private Sub HandleGotFocus(ByVal ctl As System.Windows.Forms.TextBox)
        ' Selecting all on entry means typing into a revisited box replaces its contents rather
        ' than appending to them.
        ctl.SelectAll()
    End Sub
    Private Sub txtCode1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode1.Enter
        Call HandleGotFocus(sender)
    End Sub
    Private Sub txtCode2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode2.Enter
        Call HandleGotFocus(sender)
    End Sub
    Private Sub txtCode3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode3.Enter
        Call HandleGotFocus(sender)
    End Sub
    Private Sub txtCode4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode4.Enter
        Call HandleGotFocus(sender)
    End Sub
    Private Sub txtCode5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcode5.Enter
        Call HandleGotFocus(sender)
    End Sub

    Public Sub SetFocus()
        txtCode1.Focus()
    End Sub

    Public Property RegistrationCode() As Object
        Get
            Dim sTemp As String = ""

            sTemp = txtCode1.Text & "-" & txtCode2.Text & "-" & txtCode3.Text & "-" & txtCode4.Text & "-" & txtcode5.Text
            ' Five empty boxes join to just four dashes, which is reported as an empty code.
            If sTemp.Equals("----") Then sTemp = ""

            Return sTemp
        End Get
        Set(ByVal Value As Object)
            Dim strArray As String()
            ' Appending four dashes guarantees at least five parts. For example, "AB-CD" becomes
            ' "AB-CD----" and splits into AB, CD and four empty strings, so boxes three to five
            ' are cleared and the surplus part is ignored.
            strArray = (Value & "----").Split("-")
            txtCode1.Text = strArray(0)
            txtCode2.Text = strArray(1)
            txtCode3.Text = strArray(2)
            txtCode4.Text = strArray(3)
            txtcode5.Text = strArray(4)
        End Set
    End Property

End Class
