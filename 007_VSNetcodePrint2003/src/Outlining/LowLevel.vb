' Wraps the native library's setup routine, which receives the DTE automation object. Initialize
' rejects Nothing and raises LowLevelInitializationException carrying the native result when that
' result is nonzero. UnInitialize calls the native teardown directly.
Imports EnvDTE
Imports System.Runtime.InteropServices

Namespace Outlining
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class LowLevel

    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="Initialize")> _
    Private Shared Function _Initialize(ByVal AppObj As DTE) As Integer
    End Function
    <DllImport("SpOutlinesInfoLowLevel.dll", EntryPoint:="UnInitialize")> _
    Public Shared Sub UnInitialize()
    End Sub

    Public Shared Sub Initialize(ByVal AppObj As DTE)

        Dim result As Integer

        If AppObj Is Nothing Then
            Throw New ArgumentNullException("AppObj")
        End If

        ' Any result other than 0 counts as failure, and the exact code goes into the exception.
        result = _Initialize(AppObj)

        If Not result = 0 Then
            Throw New LowLevelInitializationException(result)
        End If

    End Sub

End Class
End Namespace
