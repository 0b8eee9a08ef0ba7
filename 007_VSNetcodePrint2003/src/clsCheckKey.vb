Option Compare Text
Option Strict Off
Option Explicit On

''' <summary>
''' Checks a registration code against the key of each product and, for the first product it
''' matches, raises the key, version, user and product code. A code that matches nothing raises
''' nothing.
''' </summary>
Friend Class clsCheckKey

    Public Event RegisteredKey(ByRef Key As String)
    Public Event RegisteredVersion(ByRef Version As Short)
    Public Event RegisteredUser(ByRef User As String)
    Public Event RegisteredProductCode(ByRef ProductCode As en_PRODUCT_CODES)

    Public Sub CheckKey(ByVal UserName As String, ByVal RegistrationCode As String)
        Dim LicenseKey As New clsLicenseKey
        Dim i As Integer
        Dim Version As Short

        ' The suite keys have no product number in the code: 0 stands for it
        Dim PKs() As String = {"<LICENSE_KEY_DEVELOPER_SUITE>", "<LICENSE_KEY_BASIC>", "<LICENSE_KEY_CSHARP>", "<LICENSE_KEY_JSHARP>", _
                               "<LICENSE_KEY_DEVELOPER_SUITE_UPGRADE_VBCODEPRINT>", "<LICENSE_KEY_DEVELOPER_SUITE_UPGRADE_VSNETCODEPRINT>", _
                               "<LICENSE_KEY_BASIC_UPGRADE>", "<LICENSE_KEY_CSHARP_UPGRADE>", "<LICENSE_KEY_JSHARP_UPGRADE>"}
        Dim ProductNumbers() As Integer = {0, 7377, 7378, 8157, 0, 0, 7380, 7379, 8158}
        Dim ProductCodes() As en_PRODUCT_CODES = {en_PRODUCT_CODES.PRODUCT_CODE_DEVELOPER_SUITE, en_PRODUCT_CODES.PRODUCT_CODE_BASIC, _
                               en_PRODUCT_CODES.PRODUCT_CODE_CSHARP, en_PRODUCT_CODES.PRODUCT_CODE_JSHARP, _
                               en_PRODUCT_CODES.PRODUCT_CODE_DEVELOPER_SUITE_UPGRADE_VBCODEPRINT, en_PRODUCT_CODES.PRODUCT_CODE_DEVELOPER_SUITE_UPGRADE_VSNETCODEPRINT, _
                               en_PRODUCT_CODES.PRODUCT_CODE_BASIC_UPGRADE, en_PRODUCT_CODES.PRODUCT_CODE_CSHARP_UPGRADE, en_PRODUCT_CODES.PRODUCT_CODE_JSHARP_UPGRADE}

        For i = 0 To PKs.Length - 1
            If LicenseKey.ValidateKey(RegistrationCode, PKs(i), UserName, ProductNumbers(i)) Then
                Version = CShort(GetType(clsCheckKey).Assembly.GetName().Version.Major)
                RaiseEvent RegisteredKey(RegistrationCode)
                RaiseEvent RegisteredVersion(Version)
                RaiseEvent RegisteredUser(UserName)
                RaiseEvent RegisteredProductCode(ProductCodes(i))
                Exit Sub
            End If
        Next
    End Sub

End Class
