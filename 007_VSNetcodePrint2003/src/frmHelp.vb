Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports System
Imports System.Resources
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmHelp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Opens the add-in's compiled help file from the add-in folder, with this form as parent.
    ''' </summary>
    Public Sub DisplayHelp(Optional ByVal HelpNavigator As Windows.Forms.HelpNavigator = Windows.Forms.HelpNavigator.TableOfContents, Optional ByVal topic As Integer = 1)
        Dim strPath As String = Main.getAddinPath & "\VSNETcodePrint.chm"
        ' Mono's navigator overload does nothing; this one opens the file at its first page
        Windows.Forms.Help.ShowHelp(Me, strPath)
    End Sub
End Class
