' Wraps a NumericUpDown as a user control that checks typed text against the inner control's own
' Minimum, Maximum and DecimalPlaces, filters keystrokes, and reports the value to its host. Typed
' characters pass through the KeyPress filter first. Validating then runs ValidateInput, shows any
' error through the ErrorProvider and keeps focus in the field, and Validated clears the error and
' reformats the text. Enter selects all the text and sets m_ControlEntered, a flag that KeyPress
' reads to decide how to treat a second decimal separator.
Imports System.Globalization

Public Class ctrlDecimal

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Raised from Leave and Click with the inner control's current Value, not on every change of
    ''' the value.
    ''' </summary>
    Public Event ValueChanged(ByVal Value As Decimal)

    ''' <summary>
    ''' Signals a problem by throwing, and the message is later shown beside the field; returning
    ''' normally means the text is accepted. With DecimalPlaces above zero the text is parsed as
    ''' Decimal, otherwise as Long. For example, with 0 places "3.5" fails the Long parse and comes
    ''' out as "Non numeric value".
    ''' </summary>
    Private Sub ValidateInput()
        If (Me.NumericUpDown.Text.Length = 0) Then
            Throw New Exception("Field cannot be empty")
        Else
            Try
                If (Me.NumericUpDown.DecimalPlaces > 0) Then
                    Dim decValue As Decimal = Decimal.Parse(Me.NumericUpDown.Text)
                    If (decValue < Me.NumericUpDown.Minimum) Then
                        Throw New Exception("Value < Expected minimum")
                    ElseIf (decValue > Me.NumericUpDown.Maximum) Then
                        Throw New Exception("Value > Expected maximum")
                    End If
                Else
                    Dim lngValue As Long = Long.Parse(Me.NumericUpDown.Text)
                    If (lngValue < Me.NumericUpDown.Minimum) Then
                        Throw New Exception("Value < Expected minimum")
                    ElseIf (lngValue > Me.NumericUpDown.Maximum) Then
                        Throw New Exception("Value > Expected maximum")
                    End If
                End If
            Catch ex As SystemException
                ' Only a failed parse lands here; the range errors above are passed on as they are.
                Throw New Exception("Non numeric value")
            End Try
        End If
    End Sub

#Region "Handle events"
    Private Sub HandleValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles NumericUpDown.Validating
        Try
            ValidateInput()
        Catch ex As Exception
            ' Cancelling keeps focus in the control, so Validated does not run until the text
            ' passes.
            e.Cancel = True
            Me.ErrorProvider.SetError(Me.NumericUpDown, ex.Message)
        End Try
    End Sub

    Private Sub HandleValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown.Validated
        Me.ErrorProvider.SetError(Me.NumericUpDown, "")
        If (Me.NumericUpDown.DecimalPlaces > 0) Then
            ' Builds an "F" format with DecimalPlaces digits, so with 2 places the text "3.5"
            ' becomes "3.50". The parse here follows a Validating pass.
            Me.NumericUpDown.Text = String.Format("{0:F" & Me.NumericUpDown.DecimalPlaces.ToString & "}", Decimal.Parse(Me.NumericUpDown.Text))
            ' Once the flag is cleared, a later separator keystroke typed while a separator is
            ' already present is dropped until the field is entered again.
            m_ControlEntered = False
        End If
    End Sub

#End Region

#Region "Keyboard suppression"
    Private m_ControlEntered As Boolean = False
    ''' <summary>
    ''' Each field holds the current culture's symbol as a single character; for example, the
    ''' separator is "." under en-US.
    ''' </summary>
    Private m_DecimalSeparator As Char = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
    Private m_NegativeSign As Char = NumberFormatInfo.CurrentInfo.NegativeSign
    Private m_GroupSeparator As Char = NumberFormatInfo.CurrentInfo.NumberGroupSeparator
    Private Sub NumericUpDown_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles NumericUpDown.KeyPress
        Me.ErrorProvider.SetError(Me.NumericUpDown, "")
        Select Case e.KeyChar
            ' These keys are always swallowed, so neither a minus sign nor a group separator can
            ' be typed.
            Case m_NegativeSign, _
                m_GroupSeparator
                e.Handled = True
            Case m_DecimalSeparator
                ' With a separator already in the text, the flag decides what happens. Right after
                ' Enter, when the whole text is selected, the keystroke goes through and a Delete
                ' key is sent. Otherwise the duplicate separator is dropped. With 0 places the key
                ' passes unfiltered and is left for ValidateInput.
                If (Me.NumericUpDown.DecimalPlaces > 0) Then
                    Dim intPos As Integer = Me.NumericUpDown.Text.IndexOf(m_DecimalSeparator)
                    If (intPos >= 0) Then
                        If (m_ControlEntered = True) Then
                            SendKeys.Send("{DEL}")
                        Else
                            e.Handled = True
                        End If
                    End If
                    Me.m_ControlEntered = False
                End If
        End Select
    End Sub
#End Region

#Region "Hook up some events"

    Private Sub NumericUpDown_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown.Enter
        ' Selecting everything lets the first keystroke replace the old value.
        Me.NumericUpDown.Select(0, Me.NumericUpDown.Text.Length)
        Me.m_ControlEntered = True
    End Sub

#End Region

#Region " Public properties "
    ''' <summary>
    ''' Every property passes straight through to the inner NumericUpDown, so the limits set here
    ''' are the ones ValidateInput checks.
    ''' </summary>
    Public Property DecimalPlaces() As Integer
        Get
            Return Me.NumericUpDown.DecimalPlaces
        End Get
        Set(ByVal Value As Integer)
            Me.NumericUpDown.DecimalPlaces = Value
        End Set
    End Property

    Public Property Increment() As Decimal
        Get
            Return Me.NumericUpDown.Increment
        End Get
        Set(ByVal Value As Decimal)
            Me.NumericUpDown.Increment = Value
        End Set
    End Property

    Public Property Maximum() As Decimal
        Get
            Return Me.NumericUpDown.Maximum
        End Get
        Set(ByVal Value As Decimal)
            Me.NumericUpDown.Maximum = Value
        End Set
    End Property

    Public Property Minimum() As Decimal
        Get
            Return Me.NumericUpDown.Minimum
        End Get
        Set(ByVal Value As Decimal)
            Me.NumericUpDown.Minimum = Value
        End Set
    End Property

    Public Property Value() As Decimal
        Get
            Return Me.NumericUpDown.Value
        End Get
        Set(ByVal Value As Decimal)
            Me.NumericUpDown.Value = Value
        End Set
    End Property
#End Region

#Region "added code to handle exit event"
    Private Sub NumericUpDown_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown.Leave
        RaiseEvent ValueChanged(Me.NumericUpDown.Value)
    End Sub

    Private Sub NumericUpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown.Click
        RaiseEvent ValueChanged(Me.NumericUpDown.Value)
    End Sub
#End Region

    Private Sub NumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown.ValueChanged
    End Sub
End Class
