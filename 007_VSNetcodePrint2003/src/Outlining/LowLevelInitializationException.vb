' An exception that carries the native initialization result code in HResult and adds a
' description of that code to its message.
Namespace Outlining
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class LowLevelInitializationException

    Inherits System.Exception

    Public Sub New(ByVal ErrorCode As Integer)

        MyBase.New("Unexpected error occured while initializing low-level outlining routines.")
        ' Stored in HResult so the Message override can pick the matching explanation.
        MyBase.HResult = ErrorCode

    End Sub

    Public Overrides ReadOnly Property Message() As String
        Get
            ' The base text is always kept, followed by a blank line and a detail line chosen by
            ' code. Codes -1 to -3 name the interface that was not obtained, and every other value
            ' reads as unknown.
            Select Case HResult

                Case -1
                    Return MyBase.Message & Environment.NewLine & Environment.NewLine & _
                        "Failed to obtain IServiceProvider."

                Case -2
                    Return MyBase.Message & Environment.NewLine & Environment.NewLine & _
                        "Failed to obtain iHidTxtMgr."

                Case -3
                    Return MyBase.Message & Environment.NewLine & Environment.NewLine & _
                        "Failed to obtain iRTD."

                Case Else
                    Return MyBase.Message & Environment.NewLine & Environment.NewLine & _
                        "Unknown error."

            End Select
        End Get

    End Property

End Class
End Namespace
