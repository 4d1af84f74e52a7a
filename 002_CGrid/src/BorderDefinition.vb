''' <summary>
''' The border around the grid on each side (left, top, right, bottom, indexed by Gbl.SIDES) as a
''' fraction of the control's width or height. Borders holds the minimum; DynamicBorders is what
''' the drawing uses, widened by NotationDef.SetUpNotation to fit the notation text.
''' </summary>
Public Class BorderDefinition
    Private m_Borders() As Single
    Private m_DynamicBorders() As Single
    Private m_DynamicBordersEnabled As Boolean = True

    Sub New(ByVal left As Single, ByVal top As Single, ByVal right As Single, ByVal bottom As Single)
        Borders = New Single() {left, top, right, bottom}
    End Sub

    Public Property Borders() As Single()
        Get
            Return m_Borders
        End Get
        Set(ByVal value As Single())
            m_Borders = value
            m_DynamicBorders = CType(value.Clone(), Single())
        End Set
    End Property

    Public Property DynamicBordersEnabled() As Boolean
        Get
            Return m_DynamicBordersEnabled
        End Get
        Set(ByVal value As Boolean)
            m_DynamicBordersEnabled = value
        End Set
    End Property

    Public Property DynamicBorders(ByVal side As Integer) As Single
        Get
            Return m_DynamicBorders(side)
        End Get
        Set(ByVal value As Single)
            m_DynamicBorders(side) = value
        End Set
    End Property
End Class
