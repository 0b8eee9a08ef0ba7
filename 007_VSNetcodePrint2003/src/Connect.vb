' Acts as the Visual Studio add-in entry point: the IDE calls OnConnection on load, which stores
' the DTE and add-in objects in shared globals, loads tag preferences and the options XML, sets up
' tracing, probes which language editors exist, checks the stored registration codes, then builds
' the menu and options form and starts outlining. OnStartupComplete enables the menu,
' OnDisconnection tears outlining, the menu and the options form down and saves options, and
' Dispose releases the command object. Registration flows through ValidateRegistrations, which
' passes each stored code to isKungiWala; that creates a clsCheckKey whose events write the result
' into m_ProductCode and related fields. Upgrade codes are accepted only together with a second
' code checked by isUpgradeRegistrationCode. Most state lives in g_ globals shared with the rest
' of the add-in.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports EnvDTE
Imports Extensibility
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Imports VSNetcodePrint2003.Outlining

<GuidAttribute("E5699B74-1BBE-4578-8C96-114E977A58AA"), ProgIdAttribute("VSNETcodePrint2003.Connect")> Public Class Connect
    Implements System.IDisposable
    Implements Extensibility.IDTExtensibility2
    Implements EnvDTE.IDTCommandTarget


    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive RegisteredKey, RegisteredUser,
    ''' RegisteredVersion and RegisteredProductCode; it holds an instance only for the duration of
    ''' one KungiCheck call.
    ''' </summary>
    Dim WithEvents CheckRegistration As clsCheckKey

    Const COMPONENT_NAME = "Connect"

    ''' <summary>
    ''' Filled by the RegisteredKey handler during a key check.
    ''' </summary>
    Dim m_RegisteredCode As String
    Dim m_RegisteredVersion As String
    ''' <summary>
    ''' Filled by the RegisteredUser handler during a key check.
    ''' </summary>
    Dim m_RegisteredUser As String
    Dim m_ApplicationTampered As Boolean

    ''' <summary>
    ''' Result slot for one key check; isKungiWala resets it to PRODUCT_CODE_NONE first, so a code
    ''' that raises no RegisteredProductCode event reads as NONE rather than the previous code's
    ''' product.
    ''' </summary>
    Private m_ProductCode As en_PRODUCT_CODES

    Dim m_ApplicationObject As EnvDTE.DTE
    Dim m_AddInInstance As EnvDTE.AddIn

    '------------------------------------------------------------------
    ' Sub Name : OnConnection
    ' Purpose  : Initialise the addin after loading
    '------------------------------------------------------------------
    Public Sub OnConnection(ByVal application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        Dim sFileName As String
        Dim sKey As String

        Dim sCurrentProcedure As String
        ' Passed to ShowError so an error report names the stage reached; it stays empty until the
        ' product version step.
        sCurrentProcedure = ""

        Try
            ' Ensure the cursor is 'Working'
            Cursor.Current = Cursors.WaitCursor

            ' Save reference to host application
            m_ApplicationObject = CType(application, EnvDTE.DTE)
            m_AddInInstance = CType(addInInst, EnvDTE.AddIn)

            ' Add-in objects
            g_objAddIn = CType(addInInst, EnvDTE.AddIn)
            g_objDTE = m_ApplicationObject
            g_Application = application
            g_AddinInstance = addInInst


            ' Start w/o initialisation
            g_Initialised = False
            ' Tracing starts off and is switched on only after the Trace level in the options file
            ' has been read.
            g_objTrace.SetTrace() = False

            ' Load 'Tags' into memory collection
            If (g_objOptions.LoadTagPreferences(False) = False) Then
                ' A failed tag load returns at once, before the options file, registration, menu
                ' or outlining are set up, leaving g_Initialised False.
                g_objTrace.LogTrace("Failure to load Tag preferences")
                Exit Sub
            End If

            ' Get Filename for xml data file
            sFileName = getAddinPath() & "/config/options.xml"

            ' A missing file only shows a message; all further setup runs inside the ElseIf, so
            ' neither branch running (missing file or LoadOptions returning False) leaves the
            ' add-in without menu, options form or outlining.
            If (System.IO.File.Exists(sFileName) = False) Then
                MsgBox("Options file '" & sFileName & "' does not exist")

            ' load 'Options' from xml data file
            ElseIf (g_objOptions.LoadOptions(sFileName, True)) Then
                With g_imgOutlines
                    ' Outline glyphs are drawn from an 11 by 11, 8-bit image list; the plus image
                    ' is loaded from the add-in's img folder.
                    .ImageSize = New System.Drawing.Size(11, 11)
                    .ColorDepth = ColorDepth.Depth8Bit
                    g_imgOutlines.Images.Add(Image.FromFile(getAddinPath() & "/img/OutlinePlus.gif", True))
                End With

                ' Check if trace is enabled
                sKey = "Options/Trace"
                g_objTrace.SetTrace() = False

                ' Only a Level value of exactly 1 turns tracing on; any other result leaves it
                ' off.
                If (g_objOptions.LoadOption(sKey, "Level", 0, -1, -1) = 1) Then
                    '--- Trace is enabled
                    g_objTrace.SetTrace() = True
                End If

                ' Trace context from now on
                g_InitializingAddin = True
                g_objTrace.SetContext(COMPONENT_NAME, "OnConnection", "")
                g_objTrace.TraceMemberEntry("Entry")


                ' Each probe below reads the editor's Indentsize property and discards the value;
                ' DTE.Properties throws when that TextEditor page does not exist, so reaching the
                ' catch is what marks the language as absent.
                g_objTrace.LogTrace("Initialise installed languages")
                ' Reset constants for installed Visual studio components
                g_InstalledLanguages.Basic = False
                g_InstalledLanguages.CSharp = False
                g_InstalledLanguages.JSharp = False

                ' Check which languages are installed
                If True Then
                    ' Each probe has its own Try so one missing language does not skip the checks
                    ' after it.
                    Try
                        ' check if ASP is installed (in XP)
                        Dim iValue As Integer
                        iValue = CType(g_objDTE.Properties("TextEditor", "HTML/XML").Item("Indentsize").Value, Integer)
                        g_InstalledLanguages.HTML = True
                        g_objTrace.LogTrace("ASP is installed")
                    Catch err As Exception
                        g_InstalledLanguages.HTML = False
                        g_objTrace.LogTrace("ASP is not installed")
                    End Try
                End If
                If True Then
                    Try
                        ' check if VB is installed (in XP)
                        Dim iValue As Integer
                        iValue = CType(g_objDTE.Properties("TextEditor", "Basic").Item("Indentsize").Value, Integer)
                        g_InstalledLanguages.Basic = True
                        g_objTrace.LogTrace("Basic is installed")
                    Catch err As Exception
                        g_InstalledLanguages.Basic = False
                        g_objTrace.LogTrace("Basic is not isntalled")
                    End Try
                End If

                If True Then
                    Try
                        ' check if C# is installed
                        Dim iValue As Integer
                        iValue = CType(g_objDTE.Properties("TextEditor", "CSharp").Item("Indentsize").Value, Integer)
                        g_InstalledLanguages.CSharp = True
                        g_objTrace.LogTrace("C# is Installed")
                    Catch err As Exception
                        g_InstalledLanguages.CSharp = False
                        g_objTrace.LogTrace("C# is not installed")
                    End Try
                End If

                If True Then
                    Try
                        ' check if Visual J# is installed
                        Dim iValue As Integer
                        iValue = CType(g_objDTE.Properties("TextEditor", "Visual JSharp").Item("Indentsize").Value, Integer)
                        g_InstalledLanguages.JSharp = True
                        g_objTrace.LogTrace("J# is installed")
                    Catch err As Exception
                        g_InstalledLanguages.JSharp = False
                        g_objTrace.LogTrace("J# is not installed")
                    End Try
                End If

                ' Get the version number of each components for info
                sCurrentProcedure = "Get product title & version"
                ' Version and title are only used for trace output here and for display elsewhere.
                g_ProductVersion = GetVersion()
                g_ProductName = g_objApplication.Title
                g_ProductDisplayName = "VS.NETcodePrint"

                g_objTrace.LogTrace(g_ProductName & " " & g_ProductVersion)

                ' Must run after LoadOptions, because the registration codes and user name are
                ' read from g_objOptions.Registeration.
                Me.ValidateRegistrations()

                ' Add a button and menu to VS.NET
                sCurrentProcedure = "Create commands object"

                g_objCommands = New clsCommands(m_ApplicationObject)

                If (g_objCommands Is Nothing) = True Then
                    g_objTrace.LogTrace("Failure to create clsCommands")
                    g_Initialised = False
                Else
                    g_objTrace.LogTrace("Create Addin menu")

                    ' The options form is created only when the menu was built, and an existing
                    ' instance is reused rather than replaced.
                    If (g_objCommands.CreateMenu(g_objAddIn)) = True Then
                        g_objTrace.LogTrace("Addin menu created ok. ")

                        If (g_frmOptions Is Nothing) Then
                            g_objTrace.LogTrace("Load and initialise Options form")
                            g_frmOptions = New frmOptions
                            g_frmOptions.InitialiseForm()
                        End If
                    Else
                        g_objTrace.LogTrace("Failed to create addin menu")
                        g_Initialised = False
                    End If
                End If
                ' Outlining (and Refactoring)
                LowLevel.Initialize(g_objDTE)

            End If


            g_objTrace.LogTrace("Exit OnConnection. g_Initialised=" & g_Initialised.ToString)

            g_InitializingAddin = False
            Cursor.Current = Cursors.Default

        Catch errVB As System.NullReferenceException
            ShowError(errVB, sCurrentProcedure)
            g_Initialised = False
            g_InitializingAddin = False
        Catch err As Exception
            ShowError(err, sCurrentProcedure)
            g_Initialised = False
            g_InitializingAddin = False
        End Try

    End Sub


    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
        Dim sCurrentProcedure As String
        sCurrentProcedure = ""

        Try

            g_objTrace.SetContext(COMPONENT_NAME, "OnStartupComplete", "")

            ' The menu global may be Nothing if setup stopped early, so it is enabled only when
            ' present.
            If (g_objMenu Is Nothing) = False Then
                g_objTrace.LogTrace("Enable addin menu")
                g_objMenu.EnableMenu = True
            End If

        Catch err As Exception
            ShowError(err, sCurrentProcedure)
        End Try
    End Sub

    Public Sub Exec(ByVal cmdName As String, ByVal executeOption As vsCommandExecOption, ByRef varIn As Object, ByRef varOut As Object, ByRef handled As Boolean) Implements EnvDTE.IDTCommandTarget.Exec
        ' Every command routed here is reported as handled without further action.
        handled = True
    End Sub

    Public Sub QueryStatus(ByVal cmdName As String, ByVal neededText As vsCommandStatusTextWanted, ByRef statusOption As vsCommandStatus, ByRef commandText As Object) Implements EnvDTE.IDTCommandTarget.QueryStatus
        ' Status is answered only when no text is requested; the one known command name gets
        ' Supported plus Enabled (distinct flag bits, so the sum equals their Or), any other name
        ' is Unsupported.
        If neededText = EnvDTE.vsCommandStatusTextWanted.vsCommandStatusTextWantedNone Then
            If cmdName = "VSNETcodePrint2003.Connect.VSNETcodePrint2003" Then
                statusOption = EnvDTE.vsCommandStatus.vsCommandStatusSupported + EnvDTE.vsCommandStatus.vsCommandStatusEnabled
            Else
                statusOption = EnvDTE.vsCommandStatus.vsCommandStatusUnsupported
            End If
        End If
    End Sub


    Public Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        Dim sCurrentProcedure As String
        sCurrentProcedure = ""

        Try
            g_objTrace.SetContext(COMPONENT_NAME, "OnDisconnection", "")

            ' Outlining is released first, then the menu removed and options saved, so codes
            ' cleared by ValidateRegistrations are written back here.
            LowLevel.UnInitialize()

            If (g_objCommands Is Nothing) = False Then
                g_objTrace.LogTrace("Delete Menu")
                g_objCommands.RemoveAddinMenu()
            End If

            If (g_objOptions Is Nothing) = False Then
                g_objTrace.LogTrace("Save Options")
                g_objOptions.SaveOptions()
            End If

            ' If the custom select window is not closed
            ' then the next time addin called will 
            ' cause an error. Close it here
            If ((g_wndCustomSelection Is Nothing) = False) Then
                g_objTrace.LogTrace("Close custom select window")
                g_wndCustomSelection.Close(vsSaveChanges.vsSaveChangesNo)
                g_wndCustomSelection = Nothing
            End If

            ' g_frmOptions may be Nothing when setup stopped early; this inner Try swallows that
            ' failure so the rest of disconnection is not reported as an error.
            Try
                g_objTrace.LogTrace("Dispose frmOptions")
                g_frmOptions.Dispose()
                g_frmOptions = Nothing
            Catch err As Exception
                '--- don't care if we can't unload...
            End Try

        Catch errVB As System.NullReferenceException
            ShowError(errVB, sCurrentProcedure)
        Catch err As Exception
            ShowError(err, sCurrentProcedure)
        End Try

        ' Sits outside the Try, so the exit trace is written whether or not disconnection failed.
        g_objTrace.LogTrace("Exit")

    End Sub

    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate

    End Sub

    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown

    End Sub

    Private Sub CheckRegistration_RegisteredKey(ByRef Key As String) Handles CheckRegistration.RegisteredKey
        m_RegisteredCode = Key
    End Sub

    ''' <summary>
    ''' The version reported by the key check is not stored.
    ''' </summary>
    Private Sub CheckRegistration_RegisteredVersion(ByRef Version As Short) Handles CheckRegistration.RegisteredVersion

    End Sub

    Private Sub CheckRegistration_RegisteredUser(ByRef User As String) Handles CheckRegistration.RegisteredUser
        m_RegisteredUser = User
    End Sub

    ' Determine which languages have 
    ' been registered and store internally
    Friend Sub ValidateRegistrations()
        ' ProductCode comes from the main code and UpgradeProductCode from the separate upgrade
        ' code; both are needed to grant an upgrade.
        Dim ProductCode As en_PRODUCT_CODES
        Dim i As Integer
        Dim UpgradeProductCode As en_PRODUCT_CODES

        ' Four slots, indices 0 to 3; the suite code comes first so a valid suite code ends the
        ' scan before individual codes are checked.
        Dim sKeyList(3) As String
        Dim sKey As String
        Dim sUpgradeKey As String
        Dim sUserRegName As String

        ' All flags are reset on each call, so a code removed from options stops counting the next
        ' time this runs.
        g_RegisteredLanguages.Basic = False
        g_RegisteredLanguages.CSharp = False
        g_RegisteredLanguages.JSharp = False
        g_RegisteredLanguages.ASP = False
        g_RegisteredLanguages.CSS = False


        ' Values are trimmed so padded entries still validate; an entry that trims to empty is
        ' skipped below.
        sUserRegName = Trim(g_objOptions.Registeration.UserName)
        sKeyList(0) = Trim(g_objOptions.Registeration.RegistrationCode_DeveloperSuite)
        sKeyList(1) = Trim(g_objOptions.Registeration.RegistrationCode_Basic)
        sKeyList(2) = Trim(g_objOptions.Registeration.RegistrationCode_CSharp)
        sKeyList(3) = Trim(g_objOptions.Registeration.RegistrationCode_JSharp)
        sUpgradeKey = Trim(g_objOptions.Registeration.UpgradeRegistrationCode)

        ' Scan the different variations of reg code formats, 
        ' currently 4 (suite, vb, cs, js) but may introduce
        ' extra languges in a future product

        For i = 0 To sKeyList.Length - 1

            sKey = sKeyList(i)
            If (sKey = "") = False Then

                ' Validate this reg code
                ProductCode = isKungiWala(sUserRegName, sKey)
                ' Individual codes accumulate: for example a valid Basic code at index 1 and a
                ' valid CSharp code at index 2 set both flags, while JSharp and ASP stay False.
                Select Case ProductCode
                    Case en_PRODUCT_CODES.PRODUCT_CODE_DEVELOPER_SUITE
                        g_RegisteredLanguages.Basic = True
                        g_RegisteredLanguages.CSharp = True
                        g_RegisteredLanguages.JSharp = True
                        g_RegisteredLanguages.ASP = True


                        ' Only one suite reg code required 
                        ' so remove existing entries for individual languages
                        g_objOptions.Registeration.RegistrationCode_Basic = ""
                        g_objOptions.Registeration.RegistrationCode_CSharp = ""
                        g_objOptions.Registeration.RegistrationCode_JSharp = ""

                        ' A suite code grants everything, so later entries need no checking.
                        Exit For

                    Case en_PRODUCT_CODES.PRODUCT_CODE_BASIC
                        g_RegisteredLanguages.Basic = True
                    Case en_PRODUCT_CODES.PRODUCT_CODE_CSHARP
                        g_RegisteredLanguages.CSharp = True
                    Case en_PRODUCT_CODES.PRODUCT_CODE_JSHARP
                        g_RegisteredLanguages.JSharp = True

                    Case en_PRODUCT_CODES.PRODUCT_CODE_DEVELOPER_SUITE_UPGRADE_VBCODEPRINT, _
                         en_PRODUCT_CODES.PRODUCT_CODE_DEVELOPER_SUITE_UPGRADE_VSNETCODEPRINT, _
                         en_PRODUCT_CODES.PRODUCT_CODE_BASIC_UPGRADE, _
                         en_PRODUCT_CODES.PRODUCT_CODE_CSHARP_UPGRADE, _
                         en_PRODUCT_CODES.PRODUCT_CODE_JSHARP_UPGRADE

                        ' Not sure yet if this is a valid
                        ' upgrade code for this extension 
                        If (isUpgradeRegistrationCode(sUserRegName, sUpgradeKey, UpgradeProductCode)) Then
                            ' Validate the upgrade code. If the upgrade matches the code
                            ' then use as the registration code
                            If (ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_DEVELOPER_SUITE_UPGRADE_VBCODEPRINT And UpgradeProductCode = en_PRODUCT_CODES.PRODUCT_CODE_VBCODEPRINT) _
                                Or (ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_DEVELOPER_SUITE_UPGRADE_VSNETCODEPRINT And (UpgradeProductCode = en_PRODUCT_CODES.PRODUCT_CODE_BASIC Or UpgradeProductCode = en_PRODUCT_CODES.PRODUCT_CODE_CSHARP Or UpgradeProductCode = en_PRODUCT_CODES.PRODUCT_CODE_JSHARP)) Then
                                g_RegisteredLanguages.Basic = True
                                g_RegisteredLanguages.CSharp = True
                                g_RegisteredLanguages.JSharp = True
                                g_RegisteredLanguages.ASP = True
                            ElseIf (ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_BASIC_UPGRADE And UpgradeProductCode = en_PRODUCT_CODES.PRODUCT_CODE_VBCODEPRINT) Then
                                g_RegisteredLanguages.Basic = True
                            ElseIf (ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_CSHARP_UPGRADE And UpgradeProductCode = en_PRODUCT_CODES.PRODUCT_CODE_VBCODEPRINT) Then
                                g_RegisteredLanguages.CSharp = True
                            ElseIf (ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_JSHARP_UPGRADE And UpgradeProductCode = en_PRODUCT_CODES.PRODUCT_CODE_VBCODEPRINT) Then
                                g_RegisteredLanguages.JSharp = True
                            End If
                        End If
                End Select
            End If


        Next

    End Sub


    ' Test a 'Code' to see if valid
    '
    Private Function isUpgradeRegistrationCode(ByVal UserName As String, ByVal RegistrationCode As String, ByRef ProductCode As en_PRODUCT_CODES) As Boolean
        ' Expiry date and error code are filled by ValidateKey but not used by this function.
        Dim dExpiry As Date
        Dim LicenseKey As clsLicenseKey
        Dim lErrorCode As Integer

        LicenseKey = New clsLicenseKey

        ' Get the product this code is linked to 
        If (LicenseKey.ValidateKey(RegistrationCode, "<LICENSE_KEY_VBCODEPRINT>", UserName, 3292, dExpiry, lErrorCode)) Then
            ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_VBCODEPRINT
            Return True
        ElseIf (LicenseKey.ValidateKey(RegistrationCode, "<LICENSE_KEY_BASIC>", UserName, 7377, dExpiry, lErrorCode)) Then
            ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_BASIC
            Return True
        ElseIf (LicenseKey.ValidateKey(RegistrationCode, "<LICENSE_KEY_CSHARP>", UserName, 7378, dExpiry, lErrorCode)) Then
            ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_CSHARP
            Return True
        ElseIf (LicenseKey.ValidateKey(RegistrationCode, "<LICENSE_KEY_JSHARP>", UserName, 8157, dExpiry, lErrorCode)) Then
            ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_JSHARP
            Return True
        ElseIf (LicenseKey.ValidateKey(RegistrationCode, "<LICENSE_KEY_BASIC_UPGRADE>", UserName, 7380, dExpiry, lErrorCode)) Then
            ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_BASIC
            Return True
        ElseIf (LicenseKey.ValidateKey(RegistrationCode, "<LICENSE_KEY_CSHARP_UPGRADE>", UserName, 7379, dExpiry, lErrorCode)) Then
            ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_CSHARP
            Return True
        ElseIf (LicenseKey.ValidateKey(RegistrationCode, "<LICENSE_KEY_JSHARP_UPGRADE>", UserName, 8158, dExpiry, lErrorCode)) Then
            ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_JSHARP
            Return True
        Else
            ' When nothing matches, the ByRef result is still set, so the caller never sees a
            ' stale product code.
            ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_NONE
            Return False
        End If


    End Function

    '---------------------------------------------------
    ' PURPOSE : Test if a 'Registration Code' is valid
    '---------------------------------------------------
    Private Function isKungiWala(ByVal UserName As String, ByVal RegistrationCode As String) As en_PRODUCT_CODES
        ' Reset before the check because the result arrives only through the RegisteredProductCode
        ' event handler.
        m_ProductCode = en_PRODUCT_CODES.PRODUCT_CODE_NONE

        ' Both inputs are trimmed again here, so this function gives the same result whether or
        ' not the caller trimmed them.
        KungiCheck(Trim(UserName), Trim(RegistrationCode))

        isKungiWala = m_ProductCode

    End Function

    Private Sub KungiCheck(ByVal UserName As String, ByVal RegistrationCode As String)
        Dim LicenseKey As clsLicenseKey

        LicenseKey = New clsLicenseKey
        ' A fresh checker per code; isKungiWala reads m_ProductCode as soon as this returns, so
        ' only a product code reported during CheckKey counts.
        CheckRegistration = New clsCheckKey
        CheckRegistration.CheckKey(UserName, RegistrationCode)
        ' Setting the WithEvents field to Nothing detaches the handlers until the next check.
        CheckRegistration = Nothing
    End Sub


    Private Sub CheckRegistration_RegisteredProductCode(ByRef ProductCode As en_PRODUCT_CODES) Handles CheckRegistration.RegisteredProductCode
        ' Stores the product for isKungiWala to return.
        m_ProductCode = ProductCode
    End Sub


#Region "IDisposable Members"

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Not sure why the menus are not released. (Specifically Compile menu
        ' but this prevents crashes so all good)
        If Not g_objCommands Is Nothing Then g_objCommands.Dispose()
        g_objCommands = Nothing
    End Sub

#End Region
End Class
