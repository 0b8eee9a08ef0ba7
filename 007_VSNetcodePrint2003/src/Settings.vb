' Keeps named string settings as columns of a single-row table in a shared DataSet. The table is
' loaded from settings.xml in the user's application-data folder if that file exists, or created
' with a placeholder column if it does not. The constructor must run before the shared GetSetting
' or SaveSetting, because both read table 0, row 0.
Option Compare Text

Friend Class Settings
    Shared FileName As String
    Shared dsSettings As New DataSet

    Public Sub New()

        FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\settings.xml"
        If System.IO.File.Exists(FileName) Then
            ' DTD processing is prohibited and no resolver is set, so loading the file never pulls
            ' in external entities.
            Using oReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(FileName, New System.Xml.XmlReaderSettings With {.DtdProcessing = System.Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing})
                dsSettings.ReadXml(oReader, XmlReadMode.Auto)
            End Using
        Else
            dsSettings.Tables.Add("Settings")
            ' The placeholder column gives the new table a schema, so row 0 can exist before any
            ' real setting has been added.
            dsSettings.Tables.Item(0).Columns.Add("!!Default", GetType(String))
            Dim oRow As Object() = New Object(0) {}
            oRow(0) = ""
            dsSettings.Tables.Item(0).Rows.Add(oRow)

        End If

    End Sub

    Public Shared Function GetSetting(ByVal SettingName As String, ByVal DefaultValue As String) As String

        Dim oTable As DataTable

        oTable = dsSettings.Tables.Item(0)

        ' An unknown name is stored with its default, so later calls return the stored value. For
        ' example, GetSetting("Font", "Arial") first adds a Font column holding "Arial".
        If Not oTable.Columns.Contains(SettingName) Then
            SaveSetting(SettingName, DefaultValue)
            Return DefaultValue
        Else
            Return oTable.Rows.Item(0).Item(SettingName)
        End If

    End Function

    Public Shared Sub SaveSetting(ByVal SettingName As String, ByVal Value As String)

        Dim oTable As DataTable
        oTable = dsSettings.Tables(0)

        If Not oTable.Columns.Contains(SettingName) Then
            oTable.Columns.Add(SettingName, GetType(String))
        End If

        ' Every setting lives in row 0, and a column just added is empty in that row until this
        ' assignment.
        oTable.Rows.Item(0).Item(SettingName) = Value

    End Sub
End Class
