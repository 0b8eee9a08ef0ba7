' Adds a top-level menu to the IDE's main menu bar, with Print, Preview and Export submenus and
' six direct entries, and turns clicks on it into calls on shared option, code-processor, command
' and form objects. CreateMenu builds each button through AddPopup and AddMenuItem and stores the
' IDE's events object for it in a WithEvents field, so the matching handler runs on Click. Each
' submenu button carries a Parameter string of the form Action_Target, which HandleMenuClick
' splits to choose the output type and set the shared PrintWhat option before output starts.
' RemoveAddinMenu and EnableMenu find the menu again by its caption, so that caption must match
' the one CreateMenu uses. Dispose removes the menu.
Option Compare Text

Imports Microsoft.VisualStudio.CommandBars
Imports EnvDTE

''' <summary>
''' Builds the top-level "VS.NetcodePri&amp;nt" menu, holds its events and removes or enables it.
''' Option Compare Text makes every caption and Select Case comparison in this file
''' case-insensitive.
''' </summary>
Friend Class clsMenu
  Implements IDisposable

#Region " Constants "

  ' name of this component - used for tracing
  Private Const COMPONENT_NAME As String = "clsMenu"

#End Region

#Region " Member Variables "

  ' menu items
  Private m_Menu(50, 4) As Object
  Private m_Rowcount As Integer

#End Region

#Region " Construction and destruction "

  Public Sub New()
    MyBase.New()
  End Sub

#End Region

#Region " Events "

  ''' <summary>
  ''' Each field receives the events object returned by AddMenuItem in CreateMenu. The 36 Print,
  ''' Preview and Export fields all route their Click to HandleMenuClick, while the last six each
  ''' have their own handler. Until CreateMenu assigns them they are Nothing, so no handler is
  ''' attached.
  ''' </summary>
  Private WithEvents PrintCurrentSolution As CommandBarEvents
  Private WithEvents PrintCurrentSelection As CommandBarEvents
  Private WithEvents PrintCurrentProject As CommandBarEvents
  Private WithEvents PrintCurrentProjectItem As CommandBarEvents
  Private WithEvents PrintCurrentNamespace As CommandBarEvents
  Private WithEvents PrintCurrentClass As CommandBarEvents
  Private WithEvents PrintCurrentModule As CommandBarEvents
  Private WithEvents PrintCurrentProcedure As CommandBarEvents
  Private WithEvents PrintSelectedProjects As CommandBarEvents
  Private WithEvents PrintSelectedProjectItems As CommandBarEvents
  Private WithEvents PrintCurrentSolutionDetails As CommandBarEvents
  Private WithEvents PrintCurrentProjectDetails As CommandBarEvents
  Private WithEvents PreviewCurrentSolution As CommandBarEvents
  Private WithEvents PreviewCurrentSelection As CommandBarEvents
  Private WithEvents PreviewCurrentProject As CommandBarEvents
  Private WithEvents PreviewCurrentProjectItem As CommandBarEvents
  Private WithEvents PreviewCurrentNamespace As CommandBarEvents
  Private WithEvents PreviewCurrentClass As CommandBarEvents
  Private WithEvents PreviewCurrentModule As CommandBarEvents
  Private WithEvents PreviewCurrentProcedure As CommandBarEvents
  Private WithEvents PreviewSelectedProjects As CommandBarEvents
  Private WithEvents PreviewSelectedProjectItems As CommandBarEvents
  Private WithEvents PreviewCurrentSolutionDetails As CommandBarEvents
  Private WithEvents PreviewCurrentProjectDetails As CommandBarEvents
  Private WithEvents ExportCurrentSolution As CommandBarEvents
  Private WithEvents ExportCurrentSelection As CommandBarEvents
  Private WithEvents ExportCurrentProject As CommandBarEvents
  Private WithEvents ExportCurrentProjectItem As CommandBarEvents
  Private WithEvents ExportCurrentNamespace As CommandBarEvents
  Private WithEvents ExportCurrentClass As CommandBarEvents
  Private WithEvents ExportCurrentModule As CommandBarEvents
  Private WithEvents ExportCurrentProcedure As CommandBarEvents
  Private WithEvents ExportSelectedProjects As CommandBarEvents
  Private WithEvents ExportSelectedProjectItems As CommandBarEvents
  Private WithEvents ExportCurrentSolutionDetails As CommandBarEvents
  Private WithEvents ExportCurrentProjectDetails As CommandBarEvents
  Private WithEvents ShowToolbar As CommandBarEvents
  Private WithEvents CustomSelection As CommandBarEvents
  Private WithEvents Options As CommandBarEvents
  Private WithEvents Register As CommandBarEvents
  Private WithEvents Help As CommandBarEvents
  Private WithEvents About As CommandBarEvents

#End Region

#Region " Public Methods "

  ''' <summary>
  ''' Deletes the add-in menu from the main menu bar if it is there; calling it when the menu is
  ''' absent does nothing.
  ''' </summary>
  Public Sub RemoveAddinMenu()
    Const ThisProcedureName As String = "RemoveAddinMenu"

    Dim objMenuItem As CommandBarControl
    Dim objCommandBars As CommandBars

    Try
      ' The catch block below drops any exception, so a missing menu bar or menu is ignored
      ' without a message.
      g_objTrace.SetContext(COMPONENT_NAME, ThisProcedureName)

      ' determine if add-in menu exists
      objCommandBars = g_objDTE.CommandBars

      ' Only top-level controls of the main menu bar are checked. The first one whose caption
      ' matches, including its & marker, is deleted together with the popups and buttons beneath
      ' it, and the loop stops there.
      For Each objMenuItem In g_objDTE.CommandBars.Item("MenuBar").Controls

        If objMenuItem.Caption = "VS.NetcodePri&nt" Then
          objMenuItem.Delete()
          Exit For
        End If

      Next ' objMenuItem
    Catch ex As Exception
      ' don't show error here because it interferes with uninstall
    End Try

  End Sub

  ''' <summary>
  ''' Builds the add-in menu on the main menu bar and joins each entry to its CommandBarEvents field.
  ''' </summary>
  Public Function CreateMenu() As Boolean
    Const ThisProcedureName As String = "CreateMenu"

    Dim strErrorInfo As String = ""
    Dim objMenu As CommandBarPopup
    Dim objPopup As CommandBarPopup

    Try
      g_objTrace.SetContext(COMPONENT_NAME, ThisProcedureName)

      ' strErrorInfo is set once and never changed, so a failure at any later step is also
      ' reported as "Add menu".
      strErrorInfo = "Add menu"
      ' This caption must stay identical to the one RemoveAddinMenu and EnableMenu search for, or
      ' they will no longer find the menu.
      objMenu = AddPopup(g_objDTE.CommandBars.Item("MenuBar"), "VS.NetcodePri&nt")

      objPopup = AddPopup(objMenu, "&Print")
      ' Each Parameter is Action_Target. The part before the underscore must be Print, Preview or
      ' Export, and the part after must be one of the targets HandleMenuClick tests. Items appear
      ' in the order they are added here.
      PrintCurrentSolution = AddMenuItem(objPopup, "Current Solution", "Print_CurrentSolution")
      PrintCurrentProject = AddMenuItem(objPopup, "Current Project", "Print_CurrentProject")
      PrintCurrentProjectItem = AddMenuItem(objPopup, "Current ProjectItem", "Print_CurrentProjectItem")
      PrintCurrentNamespace = AddMenuItem(objPopup, "Current Namespace", "Print_CurrentNamespace")
      PrintCurrentClass = AddMenuItem(objPopup, "Current Class", "Print_CurrentClass")
      PrintCurrentModule = AddMenuItem(objPopup, "Current Module", "Print_CurrentModule")
      PrintCurrentProcedure = AddMenuItem(objPopup, "Current Procedure", "Print_CurrentProcedure")
      PrintCurrentSelection = AddMenuItem(objPopup, "Current Selection", "Print_CurrentSelection")
      PrintSelectedProjects = AddMenuItem(objPopup, "Selected Projects", "Print_SelectedProjects")
      PrintSelectedProjectItems = AddMenuItem(objPopup, "Selected Project Items", "Print_SelectedProjectItems")
      PrintCurrentSolutionDetails = AddMenuItem(objPopup, "Current Solution Details", "Print_CurrentSolutionDetails")
      PrintCurrentProjectDetails = AddMenuItem(objPopup, "Current Project Details", "Print_CurrentProjectDetails")

      objPopup = AddPopup(objMenu, "Pre&view")
      PreviewCurrentSolution = AddMenuItem(objPopup, "Current Solution", "Preview_CurrentSolution")
      PreviewCurrentProject = AddMenuItem(objPopup, "Current Project", "Preview_CurrentProject")
      PreviewCurrentProjectItem = AddMenuItem(objPopup, "Current ProjectItem", "Preview_CurrentProjectItem")
      PreviewCurrentNamespace = AddMenuItem(objPopup, "Current Namespace", "Preview_CurrentNamespace")
      PreviewCurrentClass = AddMenuItem(objPopup, "Current Class", "Preview_CurrentClass")
      PreviewCurrentModule = AddMenuItem(objPopup, "Current Module", "Preview_CurrentModule")
      PreviewCurrentProcedure = AddMenuItem(objPopup, "Current Procedure", "Preview_CurrentProcedure")
      PreviewCurrentSelection = AddMenuItem(objPopup, "Current Selection", "Preview_CurrentSelection")
      PreviewSelectedProjects = AddMenuItem(objPopup, "Selected Projects", "Preview_SelectedProjects")
      PreviewSelectedProjectItems = AddMenuItem(objPopup, "Selected Project Items", "Preview_SelectedProjectItems")
      PreviewCurrentSolutionDetails = AddMenuItem(objPopup, "Current Solution Details", "Preview_CurrentSolutionDetails")
      PreviewCurrentProjectDetails = AddMenuItem(objPopup, "Current Project Details", "Preview_CurrentProjectDetails")

      objPopup = AddPopup(objMenu, "&Export")
      ExportCurrentSolution = AddMenuItem(objPopup, "Current Solution", "Export_CurrentSolution")
      ExportCurrentProject = AddMenuItem(objPopup, "Current Project", "Export_CurrentProject")
      ExportCurrentProjectItem = AddMenuItem(objPopup, "Current ProjectItem", "Export_CurrentProjectItem")
      ExportCurrentNamespace = AddMenuItem(objPopup, "Current Namespace", "Export_CurrentNamespace")
      ExportCurrentClass = AddMenuItem(objPopup, "Current Class", "Export_CurrentClass")
      ExportCurrentModule = AddMenuItem(objPopup, "Current Module", "Export_CurrentModule")
      ExportCurrentProcedure = AddMenuItem(objPopup, "Current Procedure", "Export_CurrentProcedure")
      ExportCurrentSelection = AddMenuItem(objPopup, "Current Selection", "Export_CurrentSelection")
      ExportSelectedProjects = AddMenuItem(objPopup, "Selected Projects", "Export_SelectedProjects")
      ExportSelectedProjectItems = AddMenuItem(objPopup, "Selected Project Items", "Export_SelectedProjectItems")
      ExportCurrentSolutionDetails = AddMenuItem(objPopup, "Current Solution Details", "Export_CurrentSolutionDetails")
      ExportCurrentProjectDetails = AddMenuItem(objPopup, "Current Project Details", "Export_CurrentProjectDetails")

      ' These six entries sit directly on the top menu, not in a submenu. Their Parameter strings
      ' have no underscore, and each entry has its own Click handler.
      CustomSelection = AddMenuItem(objMenu, "&Custom Selection", "CustomSelection")
      ' FaceId 990 marks the toolbar as shown (see ShowToolbar_Click)
      ShowToolbar = AddMenuItem(objMenu, "Show &Toolbar", "ShowToolbar", IIf(g_objOptions.Toolbar.Create, 990, 0))
      Options = AddMenuItem(objMenu, "&Options", "Options")
      Register = AddMenuItem(objMenu, "&Register", "Register")
      Help = AddMenuItem(objMenu, "&Help", "Help")
      About = AddMenuItem(objMenu, "&About", "About")

      Return True
    Catch ex As Exception
      ShowError(ex, strErrorInfo)
      ' Returns False after showing the error; any popups and buttons added before the failure
      ' stay on the menu bar.
      Return False
    End Try
  End Function

#End Region

#Region " Private methods "

  Private Function AddPopup(ByVal objParent As Object, ByVal Caption As String) As CommandBarPopup
    ' objParent is late bound, so the same helper can add to the main menu bar's CommandBar and to
    ' a CommandBarPopup. The final True marks the new control as temporary.
    AddPopup = objParent.Controls.Add(MsoControlType.msoControlPopup, , , , True)
    AddPopup.Caption = Caption
  End Function

  ''' <summary>
  ''' Adds a button to the popup and returns the IDE's events object for it.
  ''' </summary>
  Private Function AddMenuItem(ByVal objPopup As CommandBarPopup, ByVal Caption As String, ByVal Parameter As String, Optional ByVal FaceId As Integer = 0) As CommandBarEvents
    Dim objButton As CommandBarButton

    objButton = objPopup.Controls.Add(MsoControlType.msoControlButton, , , , True)
    objButton.Caption = Caption
    ' HandleMenuClick reads this Parameter back from the clicked control to decide what to do.
    objButton.Parameter = Parameter
    objButton.FaceId = FaceId
    ' The button itself is not kept. Only this events object is returned, and CreateMenu stores it
    ' in a WithEvents field so Click reaches a handler.
    Return g_objDTE.Events.CommandBarEvents(objButton)
  End Function

  Private Sub HandleMenuClick(ByVal CommandBarControl As Object, ByRef handled As Boolean, ByRef CancelDefault As Boolean) Handles PrintCurrentClass.Click, PrintCurrentProject.Click, PrintCurrentModule.Click, PrintCurrentProcedure.Click, PrintCurrentSolution.Click, PrintCurrentSolutionDetails.Click, PrintCurrentSelection.Click, PrintCurrentProjectItem.Click, PrintCurrentNamespace.Click, PrintCurrentProjectDetails.Click, PrintSelectedProjectItems.Click, PrintSelectedProjects.Click, _
      PreviewCurrentSolution.Click, PreviewCurrentSelection.Click, PreviewCurrentProject.Click, PreviewCurrentProjectItem.Click, PreviewCurrentNamespace.Click, PreviewCurrentClass.Click, PreviewCurrentModule.Click, PreviewCurrentProcedure.Click, PreviewSelectedProjects.Click, PreviewSelectedProjectItems.Click, PreviewCurrentSolutionDetails.Click, PreviewCurrentProjectDetails.Click, _
      ExportCurrentSolution.Click, ExportCurrentSelection.Click, ExportCurrentProject.Click, ExportCurrentProjectItem.Click, ExportCurrentNamespace.Click, ExportCurrentClass.Click, ExportCurrentModule.Click, ExportCurrentProcedure.Click, ExportSelectedProjects.Click, ExportSelectedProjectItems.Click, ExportCurrentSolutionDetails.Click, ExportCurrentProjectDetails.Click
    Const ThisProcedureName As String = "HandleMenuClick"

    Dim strErrorInfo As String = ""
    Dim enOutput As enOutputType

    ' If the Parameter does not split into exactly two parts, both Select Case blocks are skipped.
    ' Output still starts, with enOutput at its default and PrintWhat as the previous run left it.
    Try
      Dim arrButtonName As String()
      g_objTrace.SetContext(COMPONENT_NAME, ThisProcedureName)

      ' update print what options
      g_LineNumber = 1
      ' Strips any & and splits on the underscore. For example, Print_CurrentSolution yields
      ' "Print" and "CurrentSolution", which below give otPrint and pwCurrentSolution. The shared
      ' line counter set just above is reset to 1 on every click.
      arrButtonName = Split(Replace(CommandBarControl.Parameter, "&", ""), "_")

      ' find out print what
      If arrButtonName.Length = 2 Then

        ' what are we going to do
        Select Case arrButtonName(0)
          ' An action other than Print, Preview or Export leaves enOutput at its default value.
          Case "Print"
            enOutput = enOutputType.otPrint

          Case "Preview"
            enOutput = enOutputType.otPreview

          Case "Export"
            enOutput = enOutputType.otExport

        End Select

        ' what are we going to print
        Select Case arrButtonName(1)
          ' The choice is written to the shared options rather than passed on, so later code
          ' reading g_objOptions sees it. A target matching no case leaves PrintWhat unchanged.
          Case "CurrentSolution"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSolution

          Case "CurrentSelection"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSelection

          Case "CurrentProject"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProject

          Case "CurrentProjectItem"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProjectItem

          Case "CurrentNamespace"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentNamespace

          Case "CurrentClass"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentClass

          Case "CurrentModule"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentModule

          Case "CurrentProcedure"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentProcedure

          Case "SelectedProjects"
            g_objOptions.General.PrintWhat = enPrintWhat.pwSelectedProjects

          Case "SelectedProjectItems"
            g_objOptions.General.PrintWhat = enPrintWhat.pwSelectedProjectItems

          Case "CurrentSolutionDetails"
            g_objOptions.General.PrintWhat = enPrintWhat.pwSolutionDetails

          Case "CurrentProjectDetails"
            g_objOptions.General.PrintWhat = enPrintWhat.pwProjectDetails

          Case "CustomSelection"
            g_objOptions.General.PrintWhat = enPrintWhat.pwCustomSelection
        End Select
      End If

      ' print the project
      g_objCodeProcessor.OutputSourceCode(enOutput, Nothing)

    Catch ex As Exception
      ' strErrorInfo is never set in this handler, so the error is shown with an empty
      ' description.
      ShowError(ex, strErrorInfo)
    End Try

  End Sub

  Private Sub CustomSelection_Click(ByVal CommandBarControl As Object, ByRef handled As Boolean, ByRef CancelDefault As Boolean) Handles CustomSelection.Click
    ' Opens the custom selection window directly instead of going through HandleMenuClick.
    ShowCustomSelectionWindow()
  End Sub

  Private Sub Options_Click(ByVal CommandBarControl As Object, ByRef handled As Boolean, ByRef CancelDefault As Boolean) Handles Options.Click
    Const ThisProcedureName As String = "Options_Click"

    Dim strErrorInfo As String = ""

    Try
      g_objTrace.SetContext(COMPONENT_NAME, ThisProcedureName)
      ' The options form is created and initialised only on the first click and then reused, so it
      ' keeps its state between showings.
      If g_frmOptions Is Nothing Then
        g_frmOptions = New frmOptions()
        g_frmOptions.InitialiseForm()
      End If

      ' Shown modally, so the handler returns only after the dialog closes.
      g_frmOptions.ShowDialog()
    Catch ex As Exception
      ShowError(ex, strErrorInfo)
    End Try
  End Sub

  Private Sub ShowToolbar_Click(ByVal CommandBarControl As Object, ByRef handled As Boolean, ByRef CancelDefault As Boolean) Handles ShowToolbar.Click
    Dim ctlMyButton As CommandBarButton

    ' CommandBarControl is the clicked button itself. Its FaceId holds the shown/hidden state, set
    ' by CreateMenu or by an earlier click.
    ctlMyButton = CType(CommandBarControl, CommandBarButton)

    ' This is a toggle. With FaceId 990, the face is cleared, the toolbar is removed and the
    ' option is set False. Otherwise the face becomes 990, the option is set True and the toolbar
    ' is created. This keeps the option in step with the face that CreateMenu derives from it.
    If ctlMyButton.FaceId = 990 Then
      ctlMyButton.FaceId = 0
      g_objCommands.RemoveToolbar()
      g_objOptions.Toolbar.Create = False
    Else
      ctlMyButton.FaceId = 990
      g_objOptions.Toolbar.Create = True
      g_objCommands.CreateToolbar()
    End If

  End Sub

  Private Sub Register_Click(ByVal CommandBarControl As Object, ByRef handled As Boolean, ByRef CancelDefault As Boolean) Handles Register.Click
    ' A new form is made on each click and disposed as soon as its modal dialog closes.
    Dim frmRegister As New frmRegister()

    frmRegister.ShowDialog()
    frmRegister.Dispose()
  End Sub

  Private Sub Help_Click(ByVal CommandBarControl As Object, ByRef handled As Boolean, ByRef CancelDefault As Boolean) Handles Help.Click
    ' The form is created only so DisplayHelp can be called on it, asking for the table of
    ' contents.
    Dim frmHelp As New frmHelp()

    frmHelp.DisplayHelp(HelpNavigator.TableOfContents, 1)
  End Sub

  Private Sub About_Click(ByVal CommandBarControl As Object, ByRef handled As Boolean, ByRef CancelDefault As Boolean) Handles About.Click
    ' Same pattern as Register_Click: a fresh modal form per click, disposed after it closes.
    Dim frmAbout As New frmAbout()

    frmAbout.ShowDialog()
    frmAbout.Dispose()
  End Sub

#End Region

#Region " Public Properties "

  ''' <summary>
  ''' Write-only. Sets Enabled on the first top-level menu-bar control with the add-in caption. If
  ''' no such control exists, nothing changes and no error is raised. Unlike RemoveAddinMenu, errors
  ''' here are shown to the user.
  ''' </summary>
  Public WriteOnly Property EnableMenu() As Boolean
    Set(ByVal Value As Boolean)
      Const ThisProcedureName As String = "EnableMenu"

      Dim strErrorInfo As String = ""

      Try
        Dim objMenuItem As CommandBarControl

        g_objTrace.SetContext(COMPONENT_NAME, ThisProcedureName)

        ' determine if add-in menu exists
        For Each objMenuItem In g_objDTE.CommandBars.Item("MenuBar").Controls

          If objMenuItem.Caption = "VS.NetcodePri&nt" Then
            objMenuItem.Enabled = Value
            Exit For
          End If

        Next ' objMenuItem
      Catch ex As Exception
        ShowError(ex, strErrorInfo)
      End Try
    End Set
  End Property

#End Region

#Region "IDisposable Members"

  ''' <summary>
  ''' Disposing removes the menu. Because RemoveAddinMenu catches every exception, Dispose does not
  ''' throw from that call.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    RemoveAddinMenu()
  End Sub

#End Region

End Class
