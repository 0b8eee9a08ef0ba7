' Builds a sorted list of Outline objects describing the outlining regions of one open document,
' read through P/Invoke calls into a native library. All the work happens in the constructor. It
' first asks the native side to take a snapshot of the named document and turns any known nonzero
' result into an exception. It then reads each region by zero-based index from 0 to the count
' minus one, wraps the values in an Outline keyed by start line, and finally clears the snapshot.
' The index-based queries are only made between MakeSnapshot and ClearSnapshot, so they all read
' the same snapshot.
Imports System.Runtime.InteropServices

Namespace Outlining
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class DocumentOutlines

    ''' <summary>
    ''' MakeSnapshot returns 0 on success; a negative result is one of the codes the constructor
    ''' maps to exceptions.
    ''' </summary>
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="MakeSnapshot")> _
    Private Shared Function MakeSnapshot(<MarshalAs(UnmanagedType.LPWStr)> ByVal FileName As String) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="ClearSnapshot")> _
    Private Shared Sub ClearSnapshot()
    End Sub
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetOutlinesCount")> _
    Private Shared Function GetOutlinesCount() As Integer
    End Function
    ''' <summary>
    ''' The getters that take an index all report failure with -1, which the constructor checks
    ''' after each call.
    ''' </summary>
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetStartLine")> _
    Private Shared Function GetStartLine(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetStartLineOffset")> _
    Private Shared Function GetStartLineOffset(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetEndLine")> _
    Private Shared Function GetEndLine(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetEndLineOffset")> _
    Private Shared Function GetEndLineOffset(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="IsClientControlled")> _
    Private Shared Function IsClientControlled(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="IsEditorControlled")> _
    Private Shared Function IsEditorControlled(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="IsCollapsed")> _
    Private Shared Function IsCollapsed(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="IsExpanded")> _
    Private Shared Function IsExpanded(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetBannerLength")> _
    Private Shared Function GetBannerLength(ByVal Index As Integer) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetSpannedTextLength")> _
    Private Shared Function GetSpannedTextLength(ByVal Index As Integer) As Integer
    End Function
    ''' <summary>
    ''' Writes the banner into a caller-supplied buffer, so the caller must size the builder from
    ''' GetBannerLength first; -1 and -2 are the failure results the constructor checks.
    ''' </summary>
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetBanner")> _
    Private Shared Function GetBanner(ByVal Index As Integer, <MarshalAs(UnmanagedType.LPWStr)> ByVal Banner As System.Text.StringBuilder) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="GetSpannedText")> _
    Private Shared Function GetSpannedText(ByVal Index As Integer, <MarshalAs(UnmanagedType.LPWStr)> ByVal SpannedText As System.Text.StringBuilder) As Integer
    End Function

    Private ReadOnly _DocumentName As String            ' the full name of a document
    Private position As Integer = -1                    ' internal position pointers for MoveNext()
    ''' <summary>
    ''' Keyed by the one-based start line, so enumeration runs in document order and each start line
    ''' holds at most one outline.
    ''' </summary>
    Private OutlineList As New System.Collections.SortedList

    ''' <summary>
    ''' Returns the list itself rather than a copy, so changes made by a caller show up in this
    ''' object.
    ''' </summary>
    Public ReadOnly Property getOutlines() As System.Collections.SortedList
        Get
            Return OutlineList
        End Get
    End Property

    Public Sub New(ByVal DocumentFullName As String)

        Dim i As Integer
        Dim result As Integer
        Dim len As Integer

        ' Checked here, before any native call, so a null name never crosses into unmanaged code.
        If DocumentFullName Is Nothing Then
            Throw New ArgumentNullException("DocumentFullName")
        End If

        ' Call MakeSnapshot foremost
        result = MakeSnapshot(DocumentFullName)
        ' Unknown codes match no Case, so no exception is thrown for them and construction goes on
        ' to read the outlines.
        If result <> 0 Then
            Select Case result
                Case -1
                    Throw New ArgumentNullException("DocumentFullName")
                Case -1010
                    Throw New ArgumentException("Length of paramater can not be 0.", "DocumentFullName")
                Case -1100
                    Throw New ApplicationException("IServiceProvider is not initialized.")
                Case -1101
                    Throw New ApplicationException("iHidTxtMgr is not initialized.")
                Case -1102
                    Throw New ApplicationException("iRDT is not initialized")
                Case -1150
                    Throw New ArgumentException("No such document is opened.", "DocumentFullName")
                Case -1160
                    Throw New ApplicationException("Failed to obtain iTxtBufProvider.")
                Case -1161
                    Throw New ApplicationException("Failed to obtain iTxtLines.")
                Case -1200
                    Throw New ApplicationException("Failed to create hidden text session.")
                Case -1210
                    Throw New ApplicationException("Failed to obtain iHidTxtSess.")
                Case -1211
                    Throw New ApplicationException("Failed to obtain iEnumHidRegs.")
            End Select
        End If

        ' Record the document name
        _DocumentName = DocumentFullName

        ' get outline count (in current document)
        len = GetOutlinesCount()

        ' If the count is zero, the loop body never runs and OutlineList stays empty.
        For i = 0 To len - 1
            ' the following codes create an Outline class object
            ' and add this object to OutlineList

            Dim StartLine As Integer = GetStartLine(i) + 1
            ' The native line is zero-based and stored here as one-based. For example, a native 0
            ' becomes StartLine 1, and the error value -1 becomes 0, which this test catches.
            If StartLine = 0 Then ' Error occurs (-1 before the one is added)
                Throw New IndexOutOfRangeException()
            End If
            ' Offsets are kept as returned and are not shifted; only the line numbers get +1.
            Dim StartLineOffset As Integer = GetStartLineOffset(i)
            If StartLineOffset = -1 Then
                Throw New IndexOutOfRangeException()
            End If
            Dim EndLine As Integer = GetEndLine(i) + 1
            If EndLine = 0 Then ' Error occurs (-1 before the one is added)
                Throw New IndexOutOfRangeException()
            End If
            Dim EndLineOffset As Integer = GetEndLineOffset(i)
            If EndLineOffset = -1 Then
                Throw New IndexOutOfRangeException()
            End If

            Dim expanded As Boolean = False
            ' Only a result of 1 sets the flag and -1 throws, so any other value leaves the
            ' outline marked not expanded. Outline derives its collapsed state from this flag, so
            ' the native IsCollapsed is never queried.
            result = IsExpanded(i)
            If result = -1 Then ' Error occurs
                Throw New IndexOutOfRangeException()
            ElseIf result = 1 Then ' Is Expanded
                expanded = True
            End If

            Dim editorControlled As Boolean = False
            ' Same 1 / -1 handling as above. Outline derives the client-controlled state as the
            ' negation of this flag, so IsClientControlled is not called.
            result = IsEditorControlled(i)
            If result = -1 Then
                Throw New IndexOutOfRangeException()
            ElseIf result = 1 Then
                editorControlled = True
            End If

            Dim BannerText As String

            ' to get Banner
            result = GetBannerLength(i)
            If result = -1 Then
                Throw New IndexOutOfRangeException()
            End If

            ' get the buffer ready
            Dim srBanner As New System.Text.StringBuilder
            ' One extra character leaves room for the terminating null of the wide string. For
            ' example, a banner length of 10 needs a capacity of at least 11.
            srBanner.EnsureCapacity(result + 1)
            result = GetBanner(i, srBanner)
            If result = -1 Then
                Throw New ArgumentNullException("sb")
            ElseIf result = -2 Then
                Throw New IndexOutOfRangeException
            End If
            ' Copied to an immutable string now because the same builder is reused for the spanned
            ' text below.
            BannerText = srBanner.ToString

            ' to get Spanned Text
            result = GetSpannedTextLength(i)
            If result = -1 Then
                Throw New System.IndexOutOfRangeException()
            End If

            ' get the buffer ready
            srBanner.EnsureCapacity(result + 1)
            ' Reuses the builder after growing its capacity for the spanned text; the banner was
            ' already saved in BannerText.
            result = GetSpannedText(i, srBanner)
            If result = -1 Then
                Throw New ArgumentNullException("sb")
            ElseIf result = -2 Then
                Throw New IndexOutOfRangeException
            End If

            Try
                ' SortedList.Add throws on a duplicate key. A second outline with the same start
                ' line is therefore caught, logged and dropped, and the first one stays in the
                ' list.
                OutlineList.Add(StartLine, New Outline(StartLine, StartLineOffset, EndLine, EndLineOffset, expanded, editorControlled, BannerText, srBanner.ToString))
            Catch ex As Exception
                g_objTrace.LogTrace(String.Format("StartLine={0} EndLine={1} has duplicate Outline", StartLine, EndLine))
            End Try
        Next

        ' Runs only after every index has been read, because the index-based getters depend on the
        ' snapshot that this call discards.
        ClearSnapshot()

    End Sub

End Class
End Namespace
