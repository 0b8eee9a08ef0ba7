Option Compare Text
Option Strict Off
Option Explicit On

''' <summary>
''' Keeps the current component, member and context. While tracing is on, each logged line is
''' appended to trace.log in the add-in folder.
''' </summary>
Friend Class clsTrace
    Private m_Trace As Boolean
    Private m_Component As String = ""
    Private m_Member As String = ""
    Private m_Context As String = ""

    Public WriteOnly Property SetTrace() As Boolean
        Set(ByVal Value As Boolean)
            m_Trace = Value
        End Set
    End Property

    Public Property Context() As String
        Get
            Return m_Component & "." & m_Member & " " & m_Context
        End Get
        Set(ByVal Value As String)
            m_Context = Value
        End Set
    End Property

    Private ReadOnly Property FileName() As String
        Get
            Return getAddinPath() & "/trace.log"
        End Get
    End Property

    Public Sub SetContext(ByVal Component As String, ByVal Member As String, Optional ByVal Context As String = "")
        m_Component = Component
        m_Member = Member
        m_Context = Context
    End Sub

    Public Sub TraceMemberEntry(ByVal Text As String)
        LogTrace(Text & " " & m_Member)
    End Sub

    Public Sub LogTrace(ByVal Text As String)
        If Not m_Trace Then Exit Sub
        Try
            System.IO.File.AppendAllText(FileName, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & Me.Context & vbTab & Text & vbCrLf)
        Catch ex As Exception
            ' Tracing must never stop the add-in.
        End Try
    End Sub
End Class
