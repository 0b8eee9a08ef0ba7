Imports VSNetcodePrint2003

''' <summary>The licence check through Connect's own path. No valid key exists, so every run is unregistered.</summary>
Public Class RegistrationTests

    ''' <summary>
    ''' Tests set every flag true before a check, so a false afterwards shows the check cleared it.
    ''' They set every flag false again on the way out.
    ''' </summary>
    Private Shared Sub SetAllRegistered(ByVal Value As Boolean)
        g_RegisteredLanguages.Basic = Value
        g_RegisteredLanguages.CSharp = Value
        g_RegisteredLanguages.JSharp = Value
        g_RegisteredLanguages.ASP = Value
    End Sub

    ' A code of the right form that fails its checksum registers no product.
    <Fact>
    Public Sub CodesThatMatchNoProductLeaveEveryLanguageUnregistered()
        ' Five groups of four digits give the code the right form.
        Const Code As String = "0000-0000-0000-0000-0000"
        ' g_objOptions is shared by every test, so the registration is restored in Finally.
        Dim saved As clsOptions.clsRegisteration = g_objOptions.Registeration
        g_objOptions.Registeration = New clsOptions.clsRegisteration With {.UserName = "Test User",
            .RegistrationCode_DeveloperSuite = Code, .RegistrationCode_Basic = Code, .RegistrationCode_CSharp = Code,
            .RegistrationCode_JSharp = Code, .UpgradeRegistrationCode = Code}
        SetAllRegistered(True)
        Try
            ' Connect's own ValidateRegistrations is called, the same path the add-in uses.
            Call (New Connect).ValidateRegistrations()

            Assert.False(g_RegisteredLanguages.Basic Or g_RegisteredLanguages.CSharp Or g_RegisteredLanguages.JSharp Or g_RegisteredLanguages.ASP)
            ' Only a valid suite code clears the per-language codes.
            Assert.Equal(Code, g_objOptions.Registeration.RegistrationCode_Basic)
        Finally
            g_objOptions.Registeration = saved
            SetAllRegistered(False)
        End Try
    End Sub

    <Fact>
    Public Sub RegisterFormStoresWhatWasTypedAndChecksAgain()
        Dim saved As clsOptions.clsRegisteration = g_objOptions.Registeration
        g_objOptions.Registeration = New clsOptions.clsRegisteration
        ' The registration starts empty, so the asserts show only what the form stored from the
        ' typed fields.
        Dim frm As New frmRegister
        SetAllRegistered(True)
        Try
            frm.Show()
            frm.txtUserName.Text = "Test User"
            frm.rctCSharp.RegistrationCode = "12AB-34CD-56EF-7890-ABCD"
            ' OK stores the typed name, and the code only in the CSharp slot, leaving the suite
            ' code empty. The new check still leaves CSharp and Basic unregistered.
            frm.cmdOK.PerformClick()

            Assert.Equal("Test User", g_objOptions.Registeration.UserName)
            Assert.Equal("12AB-34CD-56EF-7890-ABCD", g_objOptions.Registeration.RegistrationCode_CSharp)
            Assert.Equal("", g_objOptions.Registeration.RegistrationCode_DeveloperSuite)
            Assert.False(g_RegisteredLanguages.CSharp Or g_RegisteredLanguages.Basic)
        Finally
            frm.Dispose()
            g_objOptions.Registeration = saved
            SetAllRegistered(False)
        End Try
    End Sub

End Class
