Option Compare Text
Option Strict Off
Option Explicit On

Imports VSPrinter7Lib

''' <summary>
''' Asks for the export format and the file to export to. OK sets g_ExportFile and the export
''' options; Cancel, or closing the window, leaves g_ExportFile empty.
''' </summary>
Friend Class frmExport
    Inherits System.Windows.Forms.Form

    Private Const COMPONENT_NAME As String = "frmExport"

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Any stored format other than the three listed, RTF included, checks the RTF button,
        ' which matches SelectedFormat's fallback. The CheckedChanged event this raises finds
        ' txtFileName still empty, so no extension is changed yet.
        Select Case g_objOptions.Export.Format
            Case ExportFormatSettings.vpxPDF : rbtnPDF.Checked = True
            Case ExportFormatSettings.vpxDHTML : rbtnHTMLPlain.Checked = True
            Case ExportFormatSettings.vpxPagedDHMTL : rbtnHTMLPaged.Checked = True
            Case Else : rbtnRtf.Checked = True
        End Select
        chkViewExportedFile.Checked = g_objOptions.Export.ViewExportedFile
    End Sub

    ''' <summary>
    ''' Tests the buttons in order; with none checked, the result is RTF.
    ''' </summary>
    Private Function SelectedFormat() As ExportFormatSettings
        If rbtnPDF.Checked Then Return ExportFormatSettings.vpxPDF
        If rbtnHTMLPlain.Checked Then Return ExportFormatSettings.vpxDHTML
        If rbtnHTMLPaged.Checked Then Return ExportFormatSettings.vpxPagedDHMTL
        Return ExportFormatSettings.vpxRTF
    End Function

    ''' <summary>
    ''' Both HTML formats share the .htm extension.
    ''' </summary>
    Private Function FileExtension() As String
        Select Case SelectedFormat()
            Case ExportFormatSettings.vpxPDF : Return ".pdf"
            Case ExportFormatSettings.vpxRTF : Return ".rtf"
            Case Else : Return ".htm"
        End Select
    End Function

    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caller fills Export.Path, without an extension, after the form is created.
        txtFileName.Text = g_objOptions.Export.Path & FileExtension()
    End Sub

    Private Sub rbtnFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnPDF.CheckedChanged, rbtnRtf.CheckedChanged, rbtnHTMLPlain.CheckedChanged, rbtnHTMLPaged.CheckedChanged
        ' Unchecking a button raises this event too, so only the newly checked button acts. For
        ' example, "Project.pdf" becomes "Project.rtf" when RTF is picked.
        If CType(sender, RadioButton).Checked And txtFileName.Text <> "" Then
            txtFileName.Text = System.IO.Path.ChangeExtension(txtFileName.Text, FileExtension())
        End If
    End Sub

    ''' <summary>
    ''' Only g_objOptions in memory and g_ExportFile change here; nothing is written to the options
    ''' file.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            g_objTrace.SetContext(COMPONENT_NAME, "cmdOK_Click", txtFileName.Text)
            g_objOptions.Export.Format = SelectedFormat()
            g_objOptions.Export.ViewExportedFile = chkViewExportedFile.Checked
            g_ExportFile = Trim(txtFileName.Text)
        Catch ex As Exception
            ShowError(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        g_ExportFile = ""
    End Sub

End Class
