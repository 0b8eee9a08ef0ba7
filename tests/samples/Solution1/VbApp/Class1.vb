Namespace Shapes

    Public Class Class1
        Private m_Width As Double
        Private m_Height As Double

        Public Property Width() As Double
            Get
                Return m_Width
            End Get
            Set(ByVal Value As Double)
                m_Width = Value
            End Set
        End Property

        Public Property Height() As Double
            Get
                Return m_Height
            End Get
            Set(ByVal Value As Double)
                m_Height = Value
            End Set
        End Property

        Public Function Area() As Double
            ' Area multiplies the two stored fields, so a width of 3 and a height of 4 give 12.
            Return m_Width * m_Height
        End Function
    End Class

End Namespace
