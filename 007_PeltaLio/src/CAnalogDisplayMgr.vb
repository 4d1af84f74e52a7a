''' <summary>
''' Holds the settings of one analog readout: its label, units, lower and upper limits and current
''' value, each stored and returned as is. No setter checks or clamps anything, so CurrValue may lie
''' outside the limits and LowerLimit may exceed UpperLimit unless callers keep them in order.
''' </summary>
Public Class CAnalogDisplayMgr

    Private m_Units As DSP_UNITS
    Private m_Freq As Double
    Private m_LowerLimit As Double
    Private m_UpperLimit As Double
    Private m_CurrValue As Double
    Private m_Label As String

    ''' <summary>
    ''' Declared Friend, so only code in the same assembly can read or set the units, unlike the
    ''' Public properties below.
    ''' </summary>
    Friend Property Units() As DSP_UNITS
        Get
            Return m_Units
        End Get
        Set(ByVal value As DSP_UNITS)
            m_Units = value
        End Set
    End Property

    Public Property UpperLimit() As Double
        Get
            Return m_UpperLimit
        End Get
        Set(ByVal value As Double)
            m_UpperLimit = value
        End Set
    End Property

    Public Property Label() As String
        Get
            Return m_Label
        End Get
        Set(ByVal value As String)
            m_Label = value
        End Set
    End Property

    Public Property LowerLimit() As Double
        Get
            Return m_LowerLimit
        End Get
        Set(ByVal value As Double)
            m_LowerLimit = value
        End Set
    End Property

    Public Property CurrValue() As Double
        Get
            Return m_CurrValue
        End Get
        Set(ByVal value As Double)
            m_CurrValue = value
        End Set
    End Property

End Class
