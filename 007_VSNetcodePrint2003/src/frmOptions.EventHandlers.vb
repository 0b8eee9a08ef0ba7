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
        ''' <summary>
        ''' The ID is what the lstFontFor handlers collect as a key into g_ObjFonts; the name is
        ''' only for display.
        ''' </summary>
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
    Private Sub IndentStyleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        optCSSIndentStyleNone.CheckedChanged, optCSSIndentStyleBlock.CheckedChanged, optCSSIndentStyleSmart.CheckedChanged, _
        optHTMLIndentStyleNone.CheckedChanged, optHTMLIndentStyleBlock.CheckedChanged, optHTMLIndentStyleSmart.CheckedChanged, _
        optBasicIndentStyleNone.CheckedChanged, optBasicIndentStyleBlock.CheckedChanged, optBasicIndentStyleSmart.CheckedChanged, _
        optCSharpIndentStyleNone.CheckedChanged, optCSharpIndentStyleBlock.CheckedChanged, optCSharpIndentStyleSmart.CheckedChanged, _
        optJSharpIndentStyleNone.CheckedChanged, optJSharpIndentStyleBlock.CheckedChanged, optJSharpIndentStyleSmart.CheckedChanged

        ' Changes made while m_LoadingOptions is set are ignored, so filling the controls from the
        ' options does not write those values back.
        If m_LoadingOptions = True Then
            Exit Sub
        End If

        ' The sender's Checked state is not tested: whichever of the fifteen buttons raised the
        ' event writes its own style.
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
    Private Sub IndentSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        txtCSSIndentSize.ValueChanged, txtHTMLIndentSize.ValueChanged, txtBasicIndentSize.ValueChanged, txtCSharpIndentSize.ValueChanged, txtJSharpIndentSize.ValueChanged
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
    Private Sub TabSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        txtCSSTabSize.ValueChanged, txtHTMLTabSize.ValueChanged, txtBasicTabSize.ValueChanged, txtCSharpTabSize.ValueChanged, txtJSharpTabSize.ValueChanged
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
    ''' <summary>
    ''' Setting SelectedNode raises AfterSelect, which selects the tab that is already selected. The
    ''' range test skips an index of -1 and any index past the last tree node.
    ''' </summary>
    Private Sub tbMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMain.SelectedIndexChanged
        ' The tree holds one node per tab, in the tabs' order.
        If tbMain.SelectedIndex >= 0 And tbMain.SelectedIndex < trwOptions.Nodes.Count Then
            trwOptions.SelectedNode = trwOptions.Nodes(tbMain.SelectedIndex)
        End If
    End Sub

    Private Sub trwOptions_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trwOptions.AfterSelect
        ' Every tree node's Tag must be its TabPage, or the cast throws.
        tbMain.SelectedTab = CType(e.Node.Tag, TabPage)
    End Sub

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The sample preview is built from the current options once the form loads.
        UpdatePreview()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' The order matters: SaveControls moves the control values into g_objOptions before
        ' SaveOptions writes them. DialogResult is set last, so if anything throws, the error is
        ' shown and the dialog stays open.
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "cmdOK_Click")
            SaveControls()
            g_objOptions.SaveOptions()
            UpdatePreview()
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    ''' <summary>Brings back the options of the shipped options file; the registration is kept.</summary>
    Private Sub cmdResetDefaults_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdResetDefaults.Click
        g_objTrace.SetContext(COMPONENT_NAME, "cmdResetDefaults_Click")
        ' A load that is not Full keeps the registration and leaves the saved file name, so OK
        ' still writes to the user's options file. On failure LoadOptions has already shown the
        ' error, and the controls are left as they were.
        If g_objOptions.LoadOptions(getAddinPath() & "/config/defaults.xml", False) Then
            LoadControls()
            UpdatePreview()
        End If
    End Sub

    Private Sub optOrientation_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optPortraitOrientation.CheckedChanged, optLandscapeOrientation.CheckedChanged
        ' Both buttons run this handler, so each image follows its own button's state.
        imgPortraitOrientation.Visible = optPortraitOrientation.Checked
        imgLandscapeOrientation.Visible = optLandscapeOrientation.Checked
    End Sub

#Region " Dividers "

    Private ReadOnly Property SelectedDivider() As enDividers
        Get
            ' The list must hold the dividers in enum order, starting at PROCEDURES: index 2 gives
            ' PROCEDURES + 2. Callers rule out index -1 before using this.
            Return CType(lstDividerFor.SelectedIndex + enDividers.PROCEDURES, enDividers)
        End Get
    End Property

    Private Sub lstDividerFor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstDividerFor.SelectedIndexChanged
        If lstDividerFor.SelectedIndex < 0 Then Exit Sub
        ' m_LoadingDivider makes DividerChanged and cboDividerLines_SelectedIndexChanged ignore
        ' the control changes made below.
        m_LoadingDivider = True
        With g_objOptions.Dividers(SelectedDivider)
            rbtnDividerNone.Checked = (.Kind = enDividerKind.DIVIDER_NONE)
            rbtnDividerLine.Checked = (.Kind = enDividerKind.DIVIDER_LINE)
            ' The items are boxed Integers, so the thickness is rounded with CInt before the
            ' lookup. A thickness not in the list gives -1 and clears the selection.
            cboDividerLines.SelectedIndex = cboDividerLines.Items.IndexOf(CInt(.Line.Thickness))
            clrDividerLine.Color = .Line.Color
        End With
        m_LoadingDivider = False
    End Sub

    ''' <summary>
    ''' Only rbtnDividerLine is handled, because choosing None unchecks Line, and that also raises
    ''' this handler.
    ''' </summary>
    Private Sub DividerChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbtnDividerLine.CheckedChanged, clrDividerLine.ColorChanged
        If m_LoadingDivider Or lstDividerFor.SelectedIndex < 0 Then Exit Sub
        With g_objOptions.Dividers(SelectedDivider)
            If rbtnDividerLine.Checked Then
                .Kind = enDividerKind.DIVIDER_LINE
            ElseIf rbtnDividerNone.Checked Then
                .Kind = enDividerKind.DIVIDER_NONE
            End If
            ' The colour is copied on every change, whatever raised the event.
            .Line.Color = clrDividerLine.Color
        End With
        UpdatePreview()
    End Sub

    Private Sub cboDividerLines_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDividerLines.SelectedIndexChanged
        If m_LoadingDivider Or lstDividerFor.SelectedIndex < 0 Or cboDividerLines.SelectedIndex < 0 Then Exit Sub
        ' The Integer item is stored in the Double Thickness.
        g_objOptions.Dividers(SelectedDivider).Line.Thickness = CInt(cboDividerLines.SelectedItem)
        UpdatePreview()
    End Sub

    ''' <summary>The two thickness lists are owner drawn: each entry is a line of its thickness.</summary>
    Private Sub LineThickness_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cboDividerLines.DrawItem, cboLines.DrawItem
        ' The background is drawn first, so the item area is painted even for index -1, which has
        ' no item to draw.
        e.DrawBackground()
        If e.Index < 0 Then Exit Sub
        Dim y As Integer = e.Bounds.Top + e.Bounds.Height \ 2
        ' The item's value is the pen width in pixels. For example, item 3 draws a 3-pixel line
        ' across the middle of the item, 4 pixels in from each side.
        Using LinePen As New Pen(e.ForeColor, CInt(CType(sender, ComboBox).Items(e.Index)))
            e.Graphics.DrawLine(LinePen, e.Bounds.Left + 4, y, e.Bounds.Right - 4, y)
        End Using
    End Sub

#End Region

#Region " Fonts "

    Private Sub lstFontFor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstFontFor.SelectedIndexChanged
        ' Rebuilt on every selection change. The controls show the first selected font, at key 1
        ' because a Visual Basic Collection starts at 1. With nothing selected, the collection
        ' stays empty and later edits change no font.
        m_FontKeys = New Collection
        For Each Item As clsMultipleValues In lstFontFor.SelectedItems
            m_FontKeys.Add(Item.getID)
        Next
        If m_FontKeys.Count = 0 Then Exit Sub
        m_LoadingFont = True
        With g_ObjFonts.Font(CStr(m_FontKeys(1)))
            ' FindStringExact returns -1 for a name or size that is not in the list, which leaves
            ' nothing selected.
            cboFontName.SelectedIndex = cboFontName.FindStringExact(.Name)
            cboFontSize.SelectedIndex = cboFontSize.FindStringExact(CStr(.Size))
            clrFonts.Color = .Foreground
            tbrBold.Pushed = .Bold
            tbrItalic.Pushed = .Italic
            tbrUnderline.Pushed = .Underline
        End With
        m_LoadingFont = False
    End Sub

    ''' <summary>Gives the changed name, size or colour to every selected font.</summary>
    Private Sub FontSettingChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFontName.SelectedIndexChanged, cboFontSize.SelectedIndexChanged, clrFonts.ColorChanged
        ' m_FontKeys is Nothing until a font has been selected once.
        If m_LoadingFont Or m_FontKeys Is Nothing Then Exit Sub
        ' A combo box with no selection has index -1, and that change is ignored here.
        If TypeOf sender Is ComboBox AndAlso CType(sender, ComboBox).SelectedIndex < 0 Then Exit Sub
        For Each Key As String In m_FontKeys
            With g_ObjFonts.Font(Key)
                If sender Is cboFontName Then
                    .Name = cboFontName.Text
                ElseIf sender Is cboFontSize Then
                    ' CInt is applied to the list's text, so the size list must hold whole
                    ' numbers.
                    .Size = CInt(cboFontSize.Text)
                Else
                    ' Only clrFonts reaches this branch.
                    .Foreground = clrFonts.Color
                End If
            End With
        Next
        UpdatePreview()
    End Sub

    ''' <summary>Bold, Italic and Underline (the buttons' Tags) toggle for every selected font.</summary>
    Private Sub tbFontAttributes_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles tbFontAttributes.ButtonClick
        If m_FontKeys Is Nothing Then Exit Sub
        For Each Key As String In m_FontKeys
            With g_ObjFonts.Font(Key)
                ' The button's Pushed state is copied into each selected font. A Tag other than
                ' these three changes no font, but the preview is still redrawn.
                Select Case CStr(e.Button.Tag)
                    Case "Bold" : .Bold = e.Button.Pushed
                    Case "Italic" : .Italic = e.Button.Pushed
                    Case "Underline" : .Underline = e.Button.Pushed
                End Select
            End With
        Next
        UpdatePreview()
    End Sub

    Private Sub chkHideASPNETFontItems_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkHideASPNETFontItems.CheckedChanged
        ' The font list is rebuilt for a user change only, not while the options are being loaded.
        If Not m_LoadingOptions Then FillFontList()
    End Sub

#End Region

#Region " Files "

    Private Function BrowseFile(ByVal FileName As String, ByVal Filter As String) As String
        ' Opens the dialog at the current name, with an All files entry appended to the filter.
        dlgOpenFile.FileName = FileName
        dlgOpenFile.Filter = Filter & "|All files (*.*)|*.*"
        If dlgOpenFile.ShowDialog(Me) = DialogResult.OK Then Return dlgOpenFile.FileName
        ' Cancel returns the name passed in, unchanged.
        Return FileName
    End Function

    Private Sub cmdCoversheetFileName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCoversheetFileName.Click
        txtCoversheetFileName.Text = BrowseFile(txtCoversheetFileName.Text, "Coversheets (*.rtf;*.txt)|*.rtf;*.txt")
        ' Both the Browse button and leaving the text box store the name, so a path typed by hand
        ' is kept too.
        g_objOptions.General.CoverSheetFileName = txtCoversheetFileName.Text
    End Sub

    Private Sub txtCoversheetFileName_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtCoversheetFileName.Leave
        g_objOptions.General.CoverSheetFileName = txtCoversheetFileName.Text
    End Sub

    Private Sub cmdWatermarkBitmapFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdWatermarkBitmapFile.Click
        txtWatermarkBitmapFile.Text = BrowseFile(txtWatermarkBitmapFile.Text, "Pictures (*.bmp;*.gif;*.jpg;*.png)|*.bmp;*.gif;*.jpg;*.png")
        g_objOptions.General.WatermarkBitmapFile = txtWatermarkBitmapFile.Text
    End Sub

    Private Sub txtWatermarkBitmapFile_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtWatermarkBitmapFile.Leave
        g_objOptions.General.WatermarkBitmapFile = txtWatermarkBitmapFile.Text
    End Sub

    Private Sub cmdbmFormBitmapDirectory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdbmFormBitmapDirectory.Click
        ' Only the text box changes here; nothing in this handler copies the folder into
        ' g_objOptions.
        dlgBrowseFolder.SelectedPath = txtbmformbitmapsdirectory.Text
        If dlgBrowseFolder.ShowDialog(Me) = DialogResult.OK Then txtbmformbitmapsdirectory.Text = dlgBrowseFolder.SelectedPath
    End Sub

    ''' <summary>The bitmap alignment (the buttons' Tags Left, Center, Right); the chosen one stays pushed.</summary>
    Private Sub tbAlignment_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles tbAlignment.ButtonClick
        For Each Button As ToolBarButton In tbAlignment.Buttons
            ' Makes the toolbar act as a single choice: only the clicked button stays pushed.
            Button.Pushed = (Button Is e.Button)
        Next
        g_objOptions.Bitmaps.Alignment = CStr(e.Button.Tag)
    End Sub

#End Region

#Region " Sample preview (vsPrinter) "

    Private Sub vsPrinter_StartDocEvent(ByVal sender As Object, ByVal e As EventArgs) Handles vsPrinter.StartDocEvent
        ' Line numbers start at 1 for each preview document.
        g_LineNumber = 1
    End Sub

    Private Sub vsPrinter_NewPageEvent(ByVal sender As Object, ByVal e As EventArgs) Handles vsPrinter.NewPageEvent
        If g_objOptions.LineNumbers.ResetOn = enResetLineNumber.RESET_LINE_NUMBER_START_OF_PAGE Then
            g_LineNumber = 1
        End If
        With vsPrinter
            ' GetMargins refreshes X1 and MarginTop before the cursor moves to the top of the
            ' first column.
            .GetMargins()
            .CurrentX = .X1
            .CurrentY = .MarginTop
            .CurrentLine = 1
        End With
        ' The header is printed after the cursor reset, at the top of the new page.
        g_objCodeProcessor.PrintPageHeaderFooter(PAGE_EVENTS.PAGE_EVENT_NEW_PAGE)
    End Sub

    Private Sub vsPrinter_NewColumnEvent(ByVal sender As Object, ByVal e As EventArgs) Handles vsPrinter.NewColumnEvent
        With vsPrinter
            .GetMargins()
            .CurrentX = .X1
            ' Records each column's left edge by column number.
            g_ColumnStart(.CurrentColumn) = .X1
            ' Column 1 begins a new page, whose lines EndPage has already carried over, so only
            ' later columns carry them here. The new column is already current, so DrawConnections
            ' places the carried lines at its X1.
            If .CurrentColumn > 1 And Not g_objDrawConnections Is Nothing Then
                g_objDrawConnections.DrawConnections(clsDrawConnections.ConnectionReasons.NEW_COLUMN)
            End If
        End With
    End Sub

    Private Sub vsPrinter_EndPage(ByVal sender As Object, ByVal e As EventArgs) Handles vsPrinter.EndPage
        If Not g_objDrawConnections Is Nothing Then
            ' Open connecting lines are drawn down to the bottom margin and restarted at the top
            ' margin before the footer is printed.
            g_objDrawConnections.DrawConnections(clsDrawConnections.ConnectionReasons.NEW_PAGE)
        End If
        g_objCodeProcessor.PrintPageHeaderFooter(PAGE_EVENTS.PAGE_EVENT_END_PAGE)
    End Sub

#End Region

End Class
