Imports System.ComponentModel

Namespace DraleVik

''' <summary>
''' The seven colours of a VSwitch. Every change raises VSwitchColorOptionsPropertyChanged with the
''' property's name, so the switch repaints.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class VSwitchColorOptions
    Public Event VSwitchColorOptionsPropertyChanged(ByVal name As String)
    Private m_BorderColor, m_BorderFillColor, m_ShadowDarkColor, m_ShadowLightColor As Color
    Private m_FlatPartLightColor, m_FlatPartShadowColor, m_LightColor As Color

    Public Sub New(ByVal BorderColor As Color, ByVal BorderFillColor As Color, ByVal ShadowDarkColor As Color, _
                   ByVal ShadowLightColor As Color, ByVal FlatPartLightColor As Color, _
                   ByVal FlatPartShadowColor As Color, ByVal LightColor As Color)
        m_BorderColor = BorderColor : m_BorderFillColor = BorderFillColor
        m_ShadowDarkColor = ShadowDarkColor : m_ShadowLightColor = ShadowLightColor
        m_FlatPartLightColor = FlatPartLightColor : m_FlatPartShadowColor = FlatPartShadowColor
        m_LightColor = LightColor
    End Sub

    Public Property BorderColor() As Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal Value As Color)
            m_BorderColor = Value
            RaiseEvent VSwitchColorOptionsPropertyChanged("BorderColor")
        End Set
    End Property
    Public Property BorderFillColor() As Color
        Get
            Return m_BorderFillColor
        End Get
        Set(ByVal Value As Color)
            m_BorderFillColor = Value
            RaiseEvent VSwitchColorOptionsPropertyChanged("BorderFillColor")
        End Set
    End Property
    Public Property ShadowDarkColor() As Color
        Get
            Return m_ShadowDarkColor
        End Get
        Set(ByVal Value As Color)
            m_ShadowDarkColor = Value
            RaiseEvent VSwitchColorOptionsPropertyChanged("ShadowDarkColor")
        End Set
    End Property
    Public Property ShadowLightColor() As Color
        Get
            Return m_ShadowLightColor
        End Get
        Set(ByVal Value As Color)
            m_ShadowLightColor = Value
            RaiseEvent VSwitchColorOptionsPropertyChanged("ShadowLightColor")
        End Set
    End Property
    Public Property FlatPartLightColor() As Color
        Get
            Return m_FlatPartLightColor
        End Get
        Set(ByVal Value As Color)
            m_FlatPartLightColor = Value
            RaiseEvent VSwitchColorOptionsPropertyChanged("FlatPartLightColor")
        End Set
    End Property
    Public Property FlatPartShadowColor() As Color
        Get
            Return m_FlatPartShadowColor
        End Get
        Set(ByVal Value As Color)
            m_FlatPartShadowColor = Value
            RaiseEvent VSwitchColorOptionsPropertyChanged("FlatPartShadowColor")
        End Set
    End Property
    Public Property LightColor() As Color
        Get
            Return m_LightColor
        End Get
        Set(ByVal Value As Color)
            m_LightColor = Value
            RaiseEvent VSwitchColorOptionsPropertyChanged("LightColor")
        End Set
    End Property
End Class

''' <summary>
''' The ON and OFF labels of a VSwitch, their colours and font. Every change raises
''' TextOptionsVSPropertyChanged with the property's name.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class TextOptionsVS
    Public Event TextOptionsVSPropertyChanged(ByVal name As String)
    Private m_ONStringColor, m_OFFStringColor As Color
    Private m_ONString, m_OFFString As String
    Private m_TextFont As Font

    Public Sub New(ByVal ONStringColor As Color, ByVal OFFStringColor As Color, ByVal ONString As String, _
                   ByVal OFFString As String, ByVal TextFont As Font)
        m_ONStringColor = ONStringColor : m_OFFStringColor = OFFStringColor
        m_ONString = ONString : m_OFFString = OFFString
        m_TextFont = TextFont
    End Sub

    Public Property ONStringColor() As Color
        Get
            Return m_ONStringColor
        End Get
        Set(ByVal Value As Color)
            m_ONStringColor = Value
            RaiseEvent TextOptionsVSPropertyChanged("ONStringColor")
        End Set
    End Property
    Public Property OFFStringColor() As Color
        Get
            Return m_OFFStringColor
        End Get
        Set(ByVal Value As Color)
            m_OFFStringColor = Value
            RaiseEvent TextOptionsVSPropertyChanged("OFFStringColor")
        End Set
    End Property
    Public Property ONString() As String
        Get
            Return m_ONString
        End Get
        Set(ByVal Value As String)
            m_ONString = Value
            RaiseEvent TextOptionsVSPropertyChanged("ONString")
        End Set
    End Property
    Public Property OFFString() As String
        Get
            Return m_OFFString
        End Get
        Set(ByVal Value As String)
            m_OFFString = Value
            RaiseEvent TextOptionsVSPropertyChanged("OFFString")
        End Set
    End Property
    Public Property TextFont() As Font
        Get
            Return m_TextFont
        End Get
        Set(ByVal Value As Font)
            m_TextFont = Value
            RaiseEvent TextOptionsVSPropertyChanged("TextFont")
        End Set
    End Property
End Class
End Namespace
