' An immutable record for one outlining region: where it starts and ends, whether it is expanded,
' whether the editor controls it, and its banner and spanned text. DocumentOutlines fills it with
' one-based line numbers and the column offsets exactly as the native side reports them. Only two
' booleans are stored. IsCollapsed and IsClientControlled are computed as their negations, so each
' pair always gives opposite answers.
Namespace Outlining
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class Outline

    Private _StartLine As Integer
    Private _StartLineOffset As Integer
    Private _EndLine As Integer
    Private _EndLineOffset As Integer
    Private _IsExpanded As Boolean
    Private _IsEditorControlled As Boolean
    Private _BannerText As String
    Private _SpanText As String

    ''' <summary>
    ''' All state is set here once, and nothing afterwards can change it.
    ''' </summary>
    Public Sub New(ByVal StartLine As Integer, ByVal StartLineOffset As Integer, ByVal EndLine As Integer, ByVal EndLineOffset As Integer, ByVal IsExpanded As Boolean, ByVal IsEditorControlled As Boolean, ByVal BannerText As String, ByVal SpanText As String)
        _StartLine = StartLine
        _StartLineOffset = StartLineOffset
        _EndLine = EndLine
        _EndLineOffset = EndLineOffset
        _IsExpanded = IsExpanded
        _IsEditorControlled = IsEditorControlled
        _BannerText = BannerText
        _SpanText = SpanText
    End Sub

    Public ReadOnly Property StartLine() As Integer
        Get
            Return _StartLine
        End Get
    End Property

    Public ReadOnly Property StartLineOffset() As Integer
        Get
            Return _StartLineOffset
        End Get
    End Property

    Public ReadOnly Property EndLine() As Integer
        Get
            Return _EndLine
        End Get
    End Property

    Public ReadOnly Property EndLineOffset() As Integer
        Get
            Return _EndLineOffset
        End Get
    End Property

    Public ReadOnly Property IsExpanded() As Boolean
        Get
            Return _IsExpanded
        End Get
    End Property

    ''' <summary>
    ''' Derived rather than stored, so it can never disagree with IsExpanded.
    ''' </summary>
    Public ReadOnly Property IsCollapsed() As Boolean
        Get
            Return Not _IsExpanded
        End Get
    End Property

    Public ReadOnly Property IsEditorControlled() As Boolean
        Get
            Return _IsEditorControlled
        End Get
    End Property

    ''' <summary>
    ''' Derived as the opposite of IsEditorControlled; a region counts as client-controlled whenever
    ''' the editor does not control it.
    ''' </summary>
    Public ReadOnly Property IsClientControlled() As Boolean
        Get
            Return Not _IsEditorControlled
        End Get
    End Property

    Public ReadOnly Property BannerText() As String
        Get
            Return _BannerText
        End Get
    End Property

    Public ReadOnly Property SpanText() As String
        Get
            Return _SpanText
        End Get
    End Property

End Class
End Namespace
