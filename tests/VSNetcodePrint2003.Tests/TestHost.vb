Imports System.Reflection
Imports System.Windows.Forms
Imports VSNetcodePrint2003

''' <summary>
''' Shared test helper: starts the IDE stand-in (IdeHost) over a fresh copy of samples/Solution1 and
''' connects the add-in as the IDE does; Preview runs one output over it. A watcher closes every
''' modal form or message box that opens and records its title and text in ShownDialogs, so a
''' dialog never hangs a test.
''' </summary>
Public Module TestHost
    Public ReadOnly ShownDialogs As New List(Of String)
    ' Set by a test that answers a dialog itself (e.g. chooses OK); called for each modal form before
    ' the watcher closes whatever is still open. An exception it throws fails the test at StopIde.
    Public DialogHandler As Action(Of Form)

    Private m_OptionsCopy As String
    Private m_Watcher As Timer
    Private ReadOnly m_Answering As New HashSet(Of Form)
    Private m_HandlerError As Exception

    Public ReadOnly Property OutDir As String
        Get
            Return Path.GetDirectoryName(GetType(TestHost).Assembly.Location)
        End Get
    End Property

    Public Function StartIde(Optional openFile As String = Nothing, Optional line As Integer = 0) As IdeHost.Ide
        Dim options As String = Path.Combine(OutDir, "config", "options.xml")
        If m_OptionsCopy Is Nothing AndAlso File.Exists(options) Then
            m_OptionsCopy = Path.GetTempFileName()
            File.Copy(options, m_OptionsCopy, True)
        End If
        Dim folder As String = Path.Combine(Path.GetTempPath(), "Solution1-" & Guid.NewGuid().ToString("N"))
        CopyFolder(Path.Combine(OutDir, "samples", "Solution1"), folder)

        ShownDialogs.Clear()
        m_Answering.Clear()
        m_HandlerError = Nothing
        If m_Watcher IsNot Nothing Then m_Watcher.Dispose()
        m_Watcher = New Timer With {.Interval = 100}
        AddHandler m_Watcher.Tick, AddressOf CloseDialogs
        m_Watcher.Start()

        Dim ide As New IdeHost.Ide(folder)
        ide.Connect()
        If openFile IsNot Nothing Then ide.Open(openFile, Math.Max(line, 1))
        Return ide
    End Function

    ' Closes any preview the test left open, then disconnects the add-in and removes the solution copy.
    Public Sub StopIde(ide As IdeHost.Ide)
        Try
            ClosePreview()
            ide.Disconnect()
        Finally
            If m_OptionsCopy IsNot Nothing Then File.Copy(m_OptionsCopy, Path.Combine(OutDir, "config", "options.xml"), True)
            Directory.Delete(Path.GetDirectoryName(ide.DTE.Solution.FullName), True)
            m_Watcher.Dispose()
            m_Watcher = Nothing
            DialogHandler = Nothing
        End Try
        If m_HandlerError IsNot Nothing Then Throw New Exception("In a dialog: " & m_HandlerError.Message, m_HandlerError)
    End Sub

    ' Previews the sample solution with the options that Setup sets, then runs Check on it.
    Friend Sub Preview(setup As Action(Of IdeHost.Ide), check As Action, Optional output As enOutputType = enOutputType.otPreview)
        Dim ide As IdeHost.Ide = StartIde()
        Try
            g_objOptions.General.PrintWhat = enPrintWhat.pwCurrentSolution
            setup(ide)
            g_objCodeProcessor.OutputSourceCode(output, Nothing)
            check()
        Finally
            StopIde(ide)
        End Try
    End Sub

    Private Sub ClosePreview()
        For Each f As Form In Application.OpenForms.OfType(Of frmPreview)().ToArray()
            f.Close()
            f.Dispose()
        Next
    End Sub

    Private Sub CloseDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Modal OrElse Not f.Visible OrElse m_Answering.Contains(f) Then Continue For
            ' A message box keeps its text in a field (Mono's MessageBoxForm); other forms show labels.
            Dim text As Object = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)
            If text Is Nothing Then text = String.Join(" ", LabelTexts(f))
            ShownDialogs.Add(f.Text & ": " & CStr(text))
            m_Answering.Add(f)
            ' Answered from the dialog's own message loop, not inside this tick (Mono does not re-enter a
            ' busy timer), so a dialog that the answer opens is watched too.
            f.BeginInvoke(New Action(Sub() Answer(f)))
        Next
    End Sub

    Private Sub Answer(f As Form)
        Try
            If DialogHandler IsNot Nothing AndAlso Not f.IsDisposed Then DialogHandler(f)
        Catch ex As Exception
            If m_HandlerError Is Nothing Then m_HandlerError = ex
        End Try
        If Not f.IsDisposed AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Cancel
        m_Answering.Remove(f)
    End Sub

    Private Function LabelTexts(c As Control) As IEnumerable(Of String)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) If(TypeOf x Is Label, {x.Text}, LabelTexts(x)))
    End Function

    Private Sub CopyFolder(source As String, target As String)
        Directory.CreateDirectory(target)
        For Each f As String In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
        Next
        For Each d As String In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub
End Module
