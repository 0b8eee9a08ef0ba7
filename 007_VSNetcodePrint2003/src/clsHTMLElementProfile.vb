' Holds one named element's settings as seven plain values: a name, four integers and two flags.
' Each value is read and written through a matching property. Nothing is validated, and no
' defaults are set beyond the type defaults. clsHTMLElementProfiles stores these objects keyed by
' their ElementName.
Option Strict Off
Option Explicit On 

Friend Class clsHTMLElementProfile

  Private m_ElementName As String
  Private m_Before As Integer
  Private m_InsideStart As Integer
  Private m_InsideEnd As Integer
  Private m_After As Integer
  Private m_Indent As Boolean
  Private m_Format As Boolean

  ''' <summary>
  ''' Leaves every field at its type default: Nothing for the name, 0 for the integers and False for
  ''' the flags. ElementName must be set before the profile is added to clsHTMLElementProfiles,
  ''' because that value becomes its key.
  ''' </summary>
  Public Sub New()
  End Sub
  Public Sub New(ByVal ElementName As String, ByVal Before As Integer, ByVal InsideStart As Integer, _
                 ByVal InsideEnd As Integer, ByVal After As Integer, ByVal Indent As Boolean, _
                 ByVal Format As Boolean)
    m_ElementName = ElementName
    m_Before = Before
    m_InsideStart = InsideStart
    m_InsideEnd = InsideEnd
    m_After = After
    m_Indent = Indent
    m_Format = Format
  End Sub

  ''' <summary>
  ''' Changing ElementName after the profile has been added to a clsHTMLElementProfiles does not
  ''' move its dictionary entry, so the old key still maps to this object.
  ''' </summary>
  Public Property ElementName() As String
    Get
      Return m_ElementName
    End Get
    Set(ByVal Value As String)
      m_ElementName = Value
    End Set
  End Property

  Public Property Before() As Integer
    Get
      Return m_Before
    End Get
    Set(ByVal Value As Integer)
      m_Before = Value
    End Set
  End Property

  Public Property InsideStart() As Integer

    Get
      Return m_InsideStart
    End Get
    Set(ByVal Value As Integer)
      m_InsideStart = Value
    End Set
  End Property

  Public Property InsideEnd() As Integer

    Get
      Return m_InsideEnd
    End Get
    Set(ByVal Value As Integer)
      m_InsideEnd = Value
    End Set
  End Property


  Public Property After() As Integer

    Get
      Return m_After
    End Get
    Set(ByVal Value As Integer)
      m_After = Value
    End Set
  End Property

  Public Property Indent() As Boolean

    Get
      Return m_Indent
    End Get
    Set(ByVal Value As Boolean)
      m_Indent = Value
    End Set
  End Property


  Public Property Format() As Boolean
    Get
      Return m_Format
    End Get
    Set(ByVal Value As Boolean)
      m_Format = Value
    End Set
  End Property

End Class
