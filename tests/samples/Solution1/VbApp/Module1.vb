Option Strict On

Imports System.Text

''' <summary>
''' The outlining test expects the Helpers region to print collapsed. Cursor-scope tests point at
''' Twice, and the Imports above the module must stay outside the Module scope.
''' </summary>
Module Module1

    Private m_Count As Integer = 0

    Sub Main()
        Dim sb As New StringBuilder
        sb.Append(Greeting("World"))
        Console.WriteLine(sb.ToString())
    End Sub

#Region "Helpers"
    Function Greeting(ByVal Name As String) As String
        ' Greeting adds one to m_Count on each call, and Reset sets it back to 0.
        m_Count += 1
        Return "Hello " & Name
    End Function

    Sub Reset()
        m_Count = 0
    End Sub
#End Region

    Function Twice(ByVal Value As Integer, ByVal Factor As Integer) As Integer
        ' Multiply and count
        Return Value * Factor
    End Function

End Module
