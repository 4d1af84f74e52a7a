''' <summary>
''' LCD-style text display: DisplayText is drawn in ForeColor on BackColor, in a monospaced font
''' sized so that Length character cells fill the control.
''' </summary>
Public Class MDS
    Inherits System.Windows.Forms.UserControl

    Private m_DisplayText As String = ""
    Private m_Length As Integer = 10

    Public Sub New()
        DoubleBuffered = True
    End Sub

    Public Property DisplayText() As String
        Get
            Return m_DisplayText
        End Get
        Set(ByVal value As String)
            m_DisplayText = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Number of character cells; callers pad their text to it with PadLeft.
    ''' </summary>
    Public Property Length() As Integer
        Get
            Return m_Length
        End Get
        Set(ByVal value As Integer)
            m_Length = Math.Max(1, value)
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' A monospaced character is about 0.6 of the font size wide.
        Dim size As Single = Math.Max(1.0F, Math.Min(Height * 0.8F, Width / (m_Length * 0.6F)))
        Using fnt As New Font(FontFamily.GenericMonospace, size, FontStyle.Bold, GraphicsUnit.Pixel), br As New SolidBrush(ForeColor)
            e.Graphics.DrawString(m_DisplayText, fnt, br, 0, (Height - fnt.GetHeight(e.Graphics)) / 2)
        End Using
    End Sub
End Class
