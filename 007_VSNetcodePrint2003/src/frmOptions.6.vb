Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Imports System
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Design

Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Pairs a display name with an ID. ToString returns the name, so list controls show it, and
    ''' getID gives back the ID of the chosen item.
    ''' </summary>
    Private Class clsMultipleValues
        Private ID As String
        Private Name As String
        Public Sub New(ByVal Name As String, ByVal strID As String)
            Me.Name = Name
            Me.ID = strID
        End Sub
        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
        Friend ReadOnly Property getID() As String
            Get
                Return Me.ID
            End Get
        End Property
    End Class
    ''' <summary>
    ''' One handler serves all fifteen indent-style buttons. The sender's identity picks both the
    ''' language and the style, and a sender matching none of them changes nothing.
    ''' </summary>
    Private Sub IndentStyleChanged(ByVal sender As Object, ByVal e As EventArgs)

        If m_LoadingOptions = True Then
            Exit Sub
        End If

        If (sender Is optCSSIndentStyleNone) Then
            g_objOptions.CSSIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleNone
        ElseIf (sender Is optCSSIndentStyleBlock) Then
            ' The Block buttons map to vsIndentStyleDefault, because there is no separate block
            ' value here.
            g_objOptions.CSSIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleDefault
        ElseIf (sender Is optCSSIndentStyleSmart) Then
            g_objOptions.CSSIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleSmart
        ElseIf (sender Is optHTMLIndentStyleNone) Then
            g_objOptions.HTMLIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleNone
        ElseIf (sender Is optHTMLIndentStyleBlock) Then
            g_objOptions.HTMLIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleDefault
        ElseIf (sender Is optHTMLIndentStyleSmart) Then
            g_objOptions.HTMLIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleSmart
        ElseIf (sender Is optBasicIndentStyleNone) Then
            g_objOptions.BasicIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleNone
        ElseIf (sender Is optBasicIndentStyleBlock) Then
            g_objOptions.BasicIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleDefault
        ElseIf (sender Is optBasicIndentStyleSmart) Then
            g_objOptions.BasicIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleSmart

        ElseIf (sender Is optCSharpIndentStyleNone) Then
            g_objOptions.CSharpIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleNone
        ElseIf (sender Is optCSharpIndentStyleBlock) Then
            g_objOptions.CSharpIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleDefault
        ElseIf (sender Is optCSharpIndentStyleSmart) Then
            g_objOptions.CSharpIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleSmart

        ElseIf (sender Is optJSharpIndentStyleNone) Then
            g_objOptions.JSharpIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleNone
        ElseIf (sender Is optJSharpIndentStyleBlock) Then
            g_objOptions.JSharpIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleDefault
        ElseIf (sender Is optJSharpIndentStyleSmart) Then
            g_objOptions.JSharpIndentStyle = EnvDTE.vsIndentStyle.vsIndentStyleSmart
        End If
    End Sub

    ''' <summary>
    ''' Shared by the five indent-size boxes. Val turns the Decimal Value into a Double, so 4 in the
    ''' box stores 4 in the option.
    ''' </summary>
    Private Sub IndentSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.m_LoadingOptions = True Then
            Exit Sub
        End If
        ' Only the box that raised the event is read, so the other languages keep their stored
        ' sizes.
        If (sender Is txtCSSIndentSize) Then
            g_objOptions.CSSIndentSize = Val(txtCSSIndentSize.Value)
        ElseIf (sender Is txtHTMLIndentSize) Then
            g_objOptions.HTMLIndentSize = Val(txtHTMLIndentSize.Value)
        ElseIf (sender Is txtBasicIndentSize) Then
            g_objOptions.BasicIndentSize = Val(txtBasicIndentSize.Value)
        ElseIf (sender Is txtCSharpIndentSize) Then
            g_objOptions.CSharpIndentSize = Val(txtCSharpIndentSize.Value)
        ElseIf (sender Is txtJSharpIndentSize) Then
            g_objOptions.JSharpIndentSize = Val(txtJSharpIndentSize.Value)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as IndentSizeChanged, for the five tab-size boxes. Each box writes only its own
    ''' language's tab size.
    ''' </summary>
    Private Sub TabSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.m_LoadingOptions = True Then
            Exit Sub
        End If
        If (sender Is txtCSSTabSize) Then
            g_objOptions.CSSTabSize = Val(txtCSSTabSize.Value)
        ElseIf (sender Is txtHTMLTabSize) Then
            g_objOptions.HTMLTabSize = Val(txtHTMLTabSize.Value)
        ElseIf (sender Is txtBasicTabSize) Then
            g_objOptions.BasicTabSize = Val(txtBasicTabSize.Value)
        ElseIf (sender Is txtCSharpTabSize) Then
            g_objOptions.CSharpTabSize = Val(txtCSharpTabSize.Value)
        ElseIf (sender Is txtJSharpTabSize) Then
            g_objOptions.JSharpTabSize = Val(txtJSharpTabSize.Value)
        End If
    End Sub
    Private Sub tbMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMain.SelectedIndexChanged

    End Sub

End Class
