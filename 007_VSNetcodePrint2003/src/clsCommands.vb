' Builds and removes the add-in's toolbar in the Visual Studio automation model, restoring its
' saved position from g_objOptions.Toolbar and writing that position back on removal. Its buttons
' and combo are WithEvents fields, so their handlers turn clicks into work: the Print What text is
' mapped onto g_objOptions.General.PrintWhat, then g_objCodeProcessor.OutputSourceCode is called
' to print, preview or export. CreateMenu is the entry point: it runs the licensing setup, builds
' the toolbar, then creates a clsMenu held in g_objMenu. RemoveAddinMenu and Dispose undo these
' steps. The DTE passed to the constructor must be present before the toolbar methods run, since
' they enumerate its CommandBars. Option Compare Text makes the string matches below
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EnvDTE
Imports Microsoft.VisualStudio.CommandBars
Imports Office = Microsoft.VisualStudio.CommandBars
Friend Class clsCommands
	Implements IDisposable
	
	Private Const COMPONENT_NAME As String = "clsCommands"
    ''' <summary>
    ''' Filled by the CheckRegistration event handlers below, together with the user and version
    ''' fields.
    ''' </summary>
    Private m_RegisteredKey As String
    Private m_RegisteredUser As String
	Private m_RegisteredVersion As String
	Private m_ApplicationTampered As Boolean
	
	Private WithEvents oOptions As Office.CommandBarButton
	Private WithEvents oPrintWhat As Office.CommandBarComboBox
	Private WithEvents oPreview As Office.CommandBarButton
	Private WithEvents oPrint As Office.CommandBarButton
	Private WithEvents oExport As Office.CommandBarButton
	Private WithEvents oCustomSelection As Office.CommandBarButton
	Private WithEvents oHelp As Office.CommandBarButton
	Private WithEvents oRegister As Office.CommandBarButton
	Private WithEvents oButton As Office.CommandBarButton
	Private WithEvents oEdit As Office.CommandBarComboBox
	Private WithEvents oDrop As Office.CommandBarComboBox
	Private WithEvents oCombo As Office.CommandBarComboBox
	Private WithEvents oPrintSolution As Office.CommandBarButton
	Private WithEvents oPrintSelection As Office.CommandBarButton
	''' <summary>
	''' Its event handlers are connected only while this field refers to an object; setting it to
	''' Nothing disconnects them.
	''' </summary>
	Private WithEvents CheckRegistration As clsCheckKey
    Private applicationObject As DTE

    Public cbcPrintWhat As Microsoft.VisualStudio.CommandBars.CommandBarControl
	Public cbcRegister As Microsoft.VisualStudio.CommandBars.CommandBarControl
	
	
    ''' <summary>
    ''' The host automation object whose CommandBars collection both toolbar methods search and add
    ''' to.
    ''' </summary>
    Private m_objDTE As DTE
	
	Private m_OutFile As IO.File
	Private m_Writer As IO.StreamWriter
	Private m_OutDir As IO.Directory
	
    Public Sub RemoveToolbar()

        Dim lsMessage As String = ""
        Try

            ' lsMessage names the step in progress so that ShowError in the outer Catch can report
            ' where the failure happened.
            g_objTrace.SetContext(COMPONENT_NAME, "Remove Toolbar", "")

            ' Remove the current Toolbar
            If Not g_objToolbar Is Nothing Then

                g_objTrace.LogTrace("Remember Toolbar configuration")
                ' Save the position and index of the toolbar for next time
                Try
                    With g_objToolbar
                        g_objOptions.Toolbar.Position = .Position
                        g_objOptions.Toolbar.Index = .RowIndex
                        g_objOptions.Toolbar.Left = .Left
                        g_objOptions.Toolbar.Top = .Top
                    End With
                Catch e As Exception

                End Try
                lsMessage = "Set RowIndex=-1"
                Try
                    ' Hide the toolbar as some Versions of VS7 don't remove the button
                    ' on the COMMAND/VIEW popup menu
                    lsMessage = "Set RowIndex=-1"
                    ' A RowIndex of -1 hides the bar before it is deleted.
                    g_objToolbar.RowIndex = -1

                    lsMessage = "Remove toolbar"
                    Dim ctlBar As CommandBar
                    Dim objCommandBars As CommandBars
                    objCommandBars = m_objDTE.CommandBars

                    ' Matches the name CreateToolbar gives when adding the bar. The loop exits
                    ' right after Delete so that enumeration does not continue over the collection
                    ' just changed.
                    For Each ctlBar In DirectCast(m_objDTE.CommandBars, Microsoft.VisualStudio.CommandBars.CommandBars)
                        If ctlBar.Name = "VSNetcodePrintToolbar" Then
                            ctlBar.Delete()
                            Exit For
                        End If
                    Next
                Catch e As Exception

                End Try

                lsMessage = "set toolbar object to Nothing"
                ' Set the toolbar ot nothing to remove the references
                g_objToolbar = Nothing

            End If
        Catch e As Exception
            ShowError(e, lsMessage)
        End Try
    End Sub
	
	Public Sub RemoveAddinMenu()
		' The toolbar is removed first, then the menu, but only if a menu was created.
		RemoveToolbar()
		If Not g_objMenu Is Nothing Then
			g_objMenu.RemoveAddinMenu()
		End If
	End Sub
	
	Private Sub CheckRegistration_RegisteredKey(ByRef Key As String) Handles CheckRegistration.RegisteredKey
		m_RegisteredKey = key
	End Sub
	
	Private Sub CheckRegistration_RegisteredVersion(ByRef Version As Short) Handles CheckRegistration.RegisteredVersion
		' m_RegisteredVersion is a String, so the Short is converted implicitly under Option
		' Strict Off.
		m_RegisteredVersion = Version
	End Sub
	
	Private Sub CheckRegistration_RegisteredUser(ByRef User As String) Handles CheckRegistration.RegisteredUser
		m_RegisteredUser = User
	End Sub
	
	''' <summary>
	''' Creates a clsCheckKey and holds it in CheckRegistration only between these two assignments,
	''' so the registration handlers are connected only during that span.
	''' </summary>
	Private Sub InitialiseApplicationSecurity()
		' Instantiate local license object.
        Dim oLK As New clsLicenseKey

		' Create a local security object.
        CheckRegistration = New clsCheckKey
		
		' Release the class reference again.
		CheckRegistration = Nothing
	End Sub
	
	''' <summary>
	''' Returns the result of clsMenu.CreateMenu, or False when any step throws. lsMessage is never
	''' set here, so ShowError gets no step text.
	''' </summary>
	Function CreateMenu(ByVal objAddin As EnvDTE.AddIn) As Boolean
		Dim lsMessage As String = ""
		Try
			'Add the menu items
			g_objTrace.SetContext(COMPONENT_NAME, "CreateMenu", "")
			
			InitialiseApplicationSecurity()


			g_objTrace.LogTrace("Calling CreateToolbar()")
			' Errors inside toolbar building are caught and reported within CreateToolbar, so a
			' toolbar failure still lets the menu be created.
			CreateToolbar()
			g_objTrace.LogTrace("Create menu class clsMenu")
			'get an instance of our menu object
			g_objMenu = New clsMenu
            g_objTrace.LogTrace("Call the CreateMenu()")
            Return g_objMenu.CreateMenu
		Catch e As Exception
			ShowError(e, lsMessage)
			Return False
		End Try
		
	End Function
	
	''' <summary>
	''' Keeps the DTE for later CommandBars access; nothing is built until CreateMenu is called.
	''' </summary>
	Public Sub New(ByVal objDTE As DTE)
		MyBase.New()
		m_objDTE = objDTE
	End Sub
	
    ''' <summary>
    ''' Does nothing when the Toolbar.Create option is off. If a bar already exists, it is only made
    ''' visible again.
    ''' </summary>
    Friend Sub CreateToolbar()
        Dim lsMessage As String = ""

        If g_objOptions.Toolbar.Create = True Then
            Try

                g_objTrace.SetContext(COMPONENT_NAME, "CreateToolbar", "")

                If Not g_objToolbar Is Nothing Then
                    g_objTrace.LogTrace("Toolbar already created")
                    g_objToolbar.Visible = True
                    Exit Sub
                End If

                Try
                    Dim ctlBar As CommandBar
                    Dim objCommandBars As CommandBars
                    objCommandBars = m_objDTE.CommandBars

                    ' Deletes any bar named "VS.NetcodePrintPro" before the new bar is added.
                    For Each ctlBar In DirectCast(m_objDTE.CommandBars, Microsoft.VisualStudio.CommandBars.CommandBars)
                        If ctlBar.Name = "VS.NetcodePrintPro" Then
                            ctlBar.Delete()
                            Exit For
                        End If
                    Next


                    ' Create the Toolbar
                    lsMessage = "Create the Toolbar"
                    ' The fourth argument marks the bar as temporary in the CommandBars.Add
                    ' signature (Name, Position, MenuBar, Temporary).
                    g_objToolbar = DirectCast(m_objDTE.CommandBars, Microsoft.VisualStudio.CommandBars.CommandBars).Add("VSNetcodePrintToolbar", , , True)

                    ' Set the toolbar position and index
                    lsMessage = "Position the toolbar"
                    With g_objToolbar
                        .Position = g_objOptions.Toolbar.Position
                        ' Restores the layout saved by RemoveToolbar. Docked top or bottom uses
                        ' row plus Left; docked left or right uses row plus Top; any other
                        ' position uses Left and Top. For example, msoBarTop with Index 2 and Left
                        ' 300 sets RowIndex 2 and Left 300 and leaves Top as it is.
                        Select Case g_objOptions.Toolbar.Position
                            Case Microsoft.VisualStudio.CommandBars.MsoBarPosition.msoBarBottom, Microsoft.VisualStudio.CommandBars.MsoBarPosition.msoBarTop
                                ' Position within rows and with a left position
                                .RowIndex = g_objOptions.Toolbar.Index
                                .Left = g_objOptions.Toolbar.Left

                            Case Microsoft.VisualStudio.CommandBars.MsoBarPosition.msoBarLeft, Microsoft.VisualStudio.CommandBars.MsoBarPosition.msoBarRight
                                ' Position within columns and with a top position

                                .RowIndex = g_objOptions.Toolbar.Index
                                .Top = g_objOptions.Toolbar.Top

                            Case Else
                                ' Floating position so left and top
                                .Left = g_objOptions.Toolbar.Left
                                .Top = g_objOptions.Toolbar.Top
                        End Select
                    End With

                    ' "Options"
                    oOptions = DirectCast(g_objToolbar.Controls.Add(MsoControlType.msoControlButton), Office.CommandBarButton)
                    With oOptions
                        .Caption = "Options"
                        .FaceId = 837
                    End With

                    ' Create the Print What combo
                    oPrintWhat = DirectCast(g_objToolbar.Controls.Add(MsoControlType.msoControlComboBox), Office.CommandBarComboBox)
                    With oPrintWhat
                        .Style = MsoComboStyle.msoComboNormal
                        .Caption = "Print What?"
                        .AddItem("Current Solution")
                        .AddItem("Current Project")
                        .AddItem("Current ProjectItem")
                        .AddItem("Current Namespace")
                        .AddItem("Current Class")
                        .AddItem("Current Module")
                        .AddItem("Current Procedure")
                        .AddItem("Current Selection")
                        .AddItem("Selected Projects")
                        .AddItem("Selected Project Items")
                        .AddItem("Current Solution Details")
                        .AddItem("Current Project Details")
                        .TooltipText = "Print What?"
                        .DropDownWidth = 120
                        .Width = 130
                        ' Office combo indexes start at 1, so this selects "Current Solution". The
                        ' next line sets the option to match, keeping the option and the displayed
                        ' item in step from the start.
                        .ListIndex = 1
                        g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSolution

                    End With

                    ' Save the print now button
                    oPrint = DirectCast(g_objToolbar.Controls.Add(MsoControlType.msoControlButton), Office.CommandBarButton)
                    With oPrint
                        .Caption = "Print"
                        .FaceId = 4
                    End With

                    ' Save the preview button
                    oPreview = DirectCast(g_objToolbar.Controls.Add(MsoControlType.msoControlButton), Office.CommandBarButton)
                    With oPreview
                        .DescriptionText = "Show the currently selected item in a preview window"
                        .FaceId = 5
                        .TooltipText = "Preview"
                    End With


                    ' Save the Export button
                    oExport = DirectCast(g_objToolbar.Controls.Add(MsoControlType.msoControlButton), Office.CommandBarButton)
                    With oExport
                        .DescriptionText = " Export"
                        .FaceId = 2670
                        .TooltipText = "Export"
                    End With

                    ' The Custom Selection button
                    oCustomSelection = DirectCast(g_objToolbar.Controls.Add(MsoControlType.msoControlButton), Office.CommandBarButton)
                    With oCustomSelection
                        .DescriptionText = " Custom Selection"
                        .FaceId = 220
                        .TooltipText = "Custom Selection"
                    End With

                    oHelp = DirectCast(g_objToolbar.Controls.Add(MsoControlType.msoControlButton), Office.CommandBarButton)
                    With oHelp
                        .DescriptionText = " Show Help"
                        .FaceId = 983
                        .TooltipText = "Help"
                    End With

                    ' Save the register button
                    oRegister = DirectCast(g_objToolbar.Controls.Add(MsoControlType.msoControlButton), Office.CommandBarButton)
                    With oRegister
                        .DescriptionText = "Register"
                        .Caption = "Register"
                        .FaceId = 277
                        .Visible = True
                    End With

                    ' Show the toolbar
                    g_objToolbar.Visible = True
                Catch e As Exception
                    ' The inner Catch reports failures in building the bar with the last step
                    ' name, so the outer Catch only sees errors outside that block.
                    ShowError(e, lsMessage)
                End Try
            Catch e As Exception
                ShowError(e, lsMessage)
            End Try
        End If

    End Sub
	
	''' <summary>
	''' Raised when the user changes the combo, so the option follows the chosen item at once.
	''' </summary>
	Private Sub oPrintWhat_Change(ByVal Ctrl As Office.CommandBarComboBox) Handles oPrintWhat.Change
		SetPrintWhat(Ctrl.Text)
	End Sub
	
	''' <summary>
	''' Maps a combo caption onto the PrintWhat option. Text that matches no case leaves the option
	''' unchanged. Matching ignores case, so "current class" also gives pwCurrentClass.
	''' </summary>
	Private Sub SetPrintWhat(ByVal PrintWhat As String)
		Select Case PrintWhat
			Case "Current Solution" : g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSolution
			Case "Current Selection" : g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSelection
			Case "Current Project" : g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProject
			Case "Current ProjectItem" : g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProjectItem
			Case "Current Namespace" : g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentNamespace
			Case "Current Class" : g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentClass
			Case "Current Module" : g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentModule
			Case "Current Procedure" : g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProcedure
			Case "Selected Projects" : g_objOptions.General.PrintWhat = enPrintWhat.pwSelectedProjects
			Case "Selected Project Items" : g_objOptions.General.PrintWhat = enPrintWhat.pwSelectedProjectItems
            Case "Current Solution Details" : g_objOptions.General.PrintWhat = enPrintWhat.pwSolutionDetails
            Case "Current Project Details" : g_objOptions.General.PrintWhat = enPrintWhat.pwProjectDetails
            Case "Custom Selection" : g_objOptions.General.PrintWhat = enPrintWhat.pwCustomSelection
        End Select
    End Sub

    ''' <summary>
    ''' Disposes and clears the shared menu only; the toolbar is removed by RemoveToolbar.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not g_objMenu Is Nothing Then g_objMenu.Dispose()
        g_objMenu = Nothing
    End Sub
	
    ''' <summary>
    ''' The dialog is modal, so it is disposed only after the user closes it.
    ''' </summary>
    Private Sub oRegister_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles oRegister.Click
        Dim oForm As New frmRegister
        oForm.ShowDialog()
        oForm.Dispose()
    End Sub

    ''' <summary>
    ''' The options form is created and initialised once and kept in g_frmOptions, so later clicks
    ''' show the same instance again.
    ''' </summary>
    Private Sub oOptions_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles oOptions.Click
        If g_frmOptions Is Nothing Then
            g_frmOptions = New frmOptions
            g_frmOptions.InitialiseForm()
        End If
        g_frmOptions.ShowDialog()
    End Sub

    ''' <summary>
    ''' The option is refreshed from the combo text before each output, so the toolbar's current
    ''' choice decides what is printed.
    ''' </summary>
    Private Sub oPrint_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles oPrint.Click
        ' Set the printwhat value and then print the code
        SetPrintWhat(Me.oPrintWhat.Text)
        g_objCodeProcessor.OutputSourceCode(enOutputType.otPrint, Nothing)
    End Sub

    ''' <summary>
    ''' Same sequence as printing, with preview as the output type.
    ''' </summary>
    Private Sub oPreview_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles oPreview.Click
        SetPrintWhat(Me.oPrintWhat.Text)
        g_objCodeProcessor.OutputSourceCode(enOutputType.otPreview, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the custom-selection window; the Print What option is not changed here.
    ''' </summary>
    Private Sub oCustomSelection_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles oCustomSelection.Click
        ShowCustomSelectionWindow()
    End Sub

    ''' <summary>
    ''' Same sequence as printing, with export as the output type.
    ''' </summary>
    Private Sub oExport_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles oExport.Click

        ' Set the printwhat value and then export the code
        SetPrintWhat(Me.oPrintWhat.Text)
        g_objCodeProcessor.OutputSourceCode(enOutputType.otExport, Nothing)
    End Sub

    ''' <summary>
    ''' Opens help at its table of contents.
    ''' </summary>
    Private Sub oHelp_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles oHelp.Click
        Dim oForm As New frmHelp
        oForm.DisplayHelp(System.Windows.Forms.HelpNavigator.TableOfContents, 1)
    End Sub

End Class
