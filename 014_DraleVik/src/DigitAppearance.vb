Imports System.ComponentModel
Imports System.Drawing.Design

Namespace DraleVik
''' <summary>
''' Digit's look: the colour of the lit segments, their thickness in pixels and the white 3D
''' highlight. Each setter raises DigitAppearancePropertyChanged with the property's name, and
''' Digit repaints.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> Public Class DigitAppearance
    Public Event DigitAppearancePropertyChanged(ByVal str As String)

    Private m_DigitColor As Color
    <NotifyParentProperty(True), Digit.Description("DigitColor"), Editor(GetType(LedColorEditor), GetType(UITypeEditor))> Public Property DigitColor() As Color
        Get
            Return m_DigitColor
        End Get
        Set(ByVal value As Color)
            m_DigitColor = value
            RaiseEvent DigitAppearancePropertyChanged("DigitColor")
        End Set
    End Property

    Private m_SegmentSize As Short
    <NotifyParentProperty(True), Digit.Description("SegmentSize")> Public Property SegmentSize() As Short
        Get
            Return m_SegmentSize
        End Get
        Set(ByVal value As Short)
            m_SegmentSize = value
            RaiseEvent DigitAppearancePropertyChanged("SegmentSize")
        End Set
    End Property

    Private m_Style3D As Boolean
    <NotifyParentProperty(True), Digit.Description("Style3D")> Public Property Style3D() As Boolean
        Get
            Return m_Style3D
        End Get
        Set(ByVal value As Boolean)
            m_Style3D = value
            RaiseEvent DigitAppearancePropertyChanged("Style3D")
        End Set
    End Property

    ''' <summary>
    ''' Writes the fields directly, so no event is raised.
    ''' </summary>
    Public Sub New(ByVal DigitColor As Color, ByVal SegmentSize As Short, Optional ByVal Style3D As Boolean = False)
        m_DigitColor = DigitColor
        m_SegmentSize = SegmentSize
        m_Style3D = Style3D
    End Sub
End Class

''' <summary>
''' Digit's key settings: the shared KeyInput; Digit steps by one, so it is built without Increment.
''' </summary>
Public Class DigitKeyInput
    Inherits KeyInput
    Public Sub New(ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, Optional ByVal KeyInput As Boolean = False)
        MyBase.New(KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class
End Namespace
