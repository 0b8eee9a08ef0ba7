''' <summary>
''' Holds the font settings for one named element. FontFor is the name clsFonts keys it by,
''' upper-cased at the moment it is added.
''' </summary>
Friend Class clsFont

    ''' <summary>
    ''' Stored exactly as given, with no trimming or case change, so any upper-casing happens
    ''' outside this class before or during the add.
    ''' </summary>
    Private m_FontFor As String
    ''' <summary>
    ''' No uniqueness is checked here; two instances may carry the same ID, and only the
    ''' constructor, Add or the ID setter change it.
    ''' </summary>
    Private m_Id As Integer
    Private m_DisplayName As String
    Private m_Name As String
    Private m_Size As Integer
    ''' <summary>
    ''' Color is a value type, so the stored colour is a copy; a caller's later changes to its own
    ''' variable do not reach this field.
    ''' </summary>
    Private m_Foreground As System.Drawing.Color
    ''' <summary>
    ''' A fresh instance from the empty constructor holds Color.Empty here, which readers can tell
    ''' from Color.Black only through IsEmpty.
    ''' </summary>
    Private m_Background As System.Drawing.Color
    Private m_Bold As Boolean
    Private m_Italic As Boolean
    Private m_Underline As Boolean
    ''' <summary>
    ''' These two flags are only stored and returned; nothing in this class reads them or lets them
    ''' affect the other settings.
    ''' </summary>
    Private m_IndividuallySet As Boolean
    Private m_ASPNETFont As Boolean
    ''' <summary>
    ''' Leaves strings Nothing, numbers zero and colours Color.Empty until Add or the setters fill
    ''' them.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Overwrites every field exactly as the parameterised constructor does, so an existing
    ''' instance can be refilled for another element.
    ''' </summary>
    Public Sub Add(ByVal FontFor As String, _
                ByVal Id As Integer, _
                ByVal DisplayName As String, _
                ByVal FontName As String, _
                ByVal FontSize As Integer, _
                ByVal FontForeground As System.Drawing.Color, _
                ByVal FontBackground As System.Drawing.Color, _
                ByVal FontBold As Boolean, _
                ByVal FontItalic As Boolean, _
                ByVal FontUnderline As Boolean, _
                ByVal IndividuallySet As Boolean, _
                ByVal ASPNETFont As Boolean)

        ' None of these assignments can throw, so once Add returns no value from the previous
        ' element survives in the instance.
        Me.m_FontFor = FontFor
        Me.m_Id = Id
        Me.m_DisplayName = DisplayName
        Me.m_Name = FontName
        Me.m_Size = FontSize
        Me.m_Foreground = FontForeground
        Me.m_Background = FontBackground
        Me.m_Bold = FontBold
        Me.m_Italic = FontItalic
        Me.m_Underline = FontUnderline
        Me.m_IndividuallySet = IndividuallySet
        Me.m_ASPNETFont = ASPNETFont

    End Sub
    ''' <summary>
    ''' Builds a fully filled instance in one step, taking every argument as is; a Nothing name or a
    ''' zero size is stored without complaint.
    ''' </summary>
    Public Sub New(ByVal FontFor As String, _
                    ByVal Id As Integer, _
                    ByVal DisplayName As String, _
                    ByVal FontName As String, _
                    ByVal FontSize As Integer, _
                    ByVal FontForeground As System.Drawing.Color, _
                    ByVal FontBackground As System.Drawing.Color, _
                    ByVal FontBold As Boolean, _
                    ByVal FontItalic As Boolean, _
                    ByVal FontUnderline As Boolean, _
                    ByVal IndividuallySet As Boolean, _
                    ByVal ASPNETFont As Boolean)

        ' These twelve assignments mirror Add line for line, so a field added to the class must be
        ' set in both places or one path leaves it at its default.
        Me.m_FontFor = FontFor
        Me.m_Id = Id
        Me.m_DisplayName = DisplayName
        Me.m_Name = FontName
        Me.m_Size = FontSize
        Me.m_Foreground = FontForeground
        Me.m_Background = FontBackground
        Me.m_Bold = FontBold
        Me.m_Italic = FontItalic
        Me.m_Underline = FontUnderline
        Me.m_IndividuallySet = IndividuallySet
        Me.m_ASPNETFont = ASPNETFont
    End Sub
    
    

#Region "External Methods - Accessors and Mutators"
    ''' <summary>
    ''' Changing FontFor on a font already held by clsFonts does not move its entry; Remove(Font)
    ''' and Contains(Font) then look up the new name and miss the old key.
    ''' </summary>
    Public Property FontFor() As String
        Get
            Return Me.m_FontFor
        End Get
        Set(ByVal Value As String)
            Me.m_FontFor = Value
        End Set
    End Property
    Public Property ID() As Integer
        Get
            Return Me.m_Id
        End Get
        Set(ByVal Value As Integer)
            ' Changing the ID does not re-sort or re-key anything; any holder of this instance
            ' sees the new value on its next read.
            Me.m_Id = Value
        End Set
    End Property
    Public Property DisplayName() As String
        Get
            Return Me.m_DisplayName
        End Get
        Set(ByVal Value As String)
            Me.m_DisplayName = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return Me.m_Name
        End Get
        Set(ByVal Value As String)
            ' Any string is accepted, including Nothing or a name with no installed font; this
            ' class does not check it.
            Me.m_Name = Value
        End Set
    End Property
    ''' <summary>
    ''' clsGrid prints tables at size 8 whatever this value holds.
    ''' </summary>
    Public Property Size() As Integer
        Get
            Return Me.m_Size
        End Get
        Set(ByVal Value As Integer)
            ' Any integer is accepted here, including zero or a negative value, because the setter
            ' does no range check.
            Me.m_Size = Value
        End Set
    End Property
    Public Property Foreground() As System.Drawing.Color
        Get
            Return Me.m_Foreground
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Setting Color.Empty is allowed and returns the instance to its unfilled colour
            ' state.
            Me.m_Foreground = Value
        End Set
    End Property
    Public Property Background() As System.Drawing.Color
        Get
            Return Me.m_Background
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me.m_Background = Value
        End Set
    End Property
    Public Property Bold() As Boolean
        Get
            Return Me.m_Bold
        End Get
        Set(ByVal Value As Boolean)
            ' Bold, Italic and Underline are independent flags, so any combination of the three
            ' may be set at once.
            Me.m_Bold = Value
        End Set
    End Property
    Public Property Italic() As Boolean
        Get
            Return Me.m_Italic
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Italic = Value
        End Set
    End Property
    Public Property Underline() As Boolean
        Get
            Return Me.m_Underline
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Underline = Value
        End Set
    End Property
    Public Property IndividuallySet() As Boolean
        Get
            Return Me.m_IndividuallySet
        End Get
        Set(ByVal Value As Boolean)
            ' The flag changes only when assigned here or refilled through Add or the constructor;
            ' no other setter touches it.
            Me.m_IndividuallySet = Value
        End Set
    End Property
    Public Property ASPNETFont() As Boolean
        Get
            Return Me.m_ASPNETFont
        End Get
        Set(ByVal Value As Boolean)
            Me.m_ASPNETFont = Value
        End Set
    End Property
#End Region

End Class
