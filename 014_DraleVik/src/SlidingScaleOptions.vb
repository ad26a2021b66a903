Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' The option objects of HSlidingScale and VSlidingScale. Each setter raises its class's
''' PropertyChanged event with the property's name, and the control repaints.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> Public Class SlidingScaleAppearance
    Public Event SlidingScaleAppearancePropertyChanged(ByVal propertyModified As String)
    Private m_Border3DStyle As Border3DStyle = Border3DStyle.SunkenInner
    Private m_Color3D As Color = Color.FromArgb(50, 50, 50)
    Private m_NeedleColor As Color = Color.Red
    Private m_Style3D As Boolean = True
    Private WithEvents m_Ticks As New SlidingScaleTicks

    <NotifyParentProperty(True), HSlidingScale.Description("Border3DStyle")> Public Property Border3DStyle() As Border3DStyle
        Get
            Return m_Border3DStyle
        End Get
        Set(ByVal Value As Border3DStyle)
            m_Border3DStyle = Value
            RaiseEvent SlidingScaleAppearancePropertyChanged("Border3DStyle")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("Color3D")> Public Property Color3D() As Color
        Get
            Return m_Color3D
        End Get
        Set(ByVal Value As Color)
            m_Color3D = Value
            RaiseEvent SlidingScaleAppearancePropertyChanged("Color3D")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("NeedleColor")> Public Property NeedleColor() As Color
        Get
            Return m_NeedleColor
        End Get
        Set(ByVal Value As Color)
            m_NeedleColor = Value
            RaiseEvent SlidingScaleAppearancePropertyChanged("NeedleColor")
        End Set
    End Property

    ' With Style3D the tape is shaded from Color3D at its long edges to BackColor in the middle.
    <NotifyParentProperty(True), DefaultValue(True), HSlidingScale.Description("Style3D")> Public Property Style3D() As Boolean
        Get
            Return m_Style3D
        End Get
        Set(ByVal Value As Boolean)
            m_Style3D = Value
            RaiseEvent SlidingScaleAppearancePropertyChanged("Style3D")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("DivisionsProperty"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> Public ReadOnly Property Ticks() As SlidingScaleTicks
        Get
            Return m_Ticks
        End Get
    End Property

    Private Sub m_Ticks_SlidingScaleTicksPropertyChanged(ByVal propertyModified As String) Handles m_Ticks.SlidingScaleTicksPropertyChanged
        RaiseEvent SlidingScaleAppearancePropertyChanged(propertyModified)
    End Sub
End Class

''' <summary>
''' MajorTicksCount major ticks span ScaleRange; MinorTicksCount minor ticks stand between two
''' majors. Counts below 1 (0 for the minors) are taken as 1 (0).
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> Public Class SlidingScaleTicks
    Public Event SlidingScaleTicksPropertyChanged(ByVal propertyModified As String)
    Private m_MajorTickColor As Color = Color.Black
    Private m_MajorTickLength As Short = 15
    Private m_MajorTicksCount As Integer = 5
    Private m_MinorTickColor As Color = Color.Black
    Private m_MinorTickLength As Integer = 10
    Private m_MinorTicksCount As Integer = 4

    <NotifyParentProperty(True), HSlidingScale.Description("MayorColor")> Public Property MajorTickColor() As Color
        Get
            Return m_MajorTickColor
        End Get
        Set(ByVal Value As Color)
            m_MajorTickColor = Value
            RaiseEvent SlidingScaleTicksPropertyChanged("MajorTickColor")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("MajorTickLength")> Public Property MajorTickLength() As Short
        Get
            Return m_MajorTickLength
        End Get
        Set(ByVal Value As Short)
            m_MajorTickLength = Value
            RaiseEvent SlidingScaleTicksPropertyChanged("MajorTickLength")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("MajorTicksCount")> Public Property MajorTicksCount() As Integer
        Get
            Return m_MajorTicksCount
        End Get
        Set(ByVal Value As Integer)
            m_MajorTicksCount = Math.Max(1, Value)
            RaiseEvent SlidingScaleTicksPropertyChanged("MajorTicksCount")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("MinorColor")> Public Property MinorTickColor() As Color
        Get
            Return m_MinorTickColor
        End Get
        Set(ByVal Value As Color)
            m_MinorTickColor = Value
            RaiseEvent SlidingScaleTicksPropertyChanged("MinorTickColor")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("MinorTickLength")> Public Property MinorTickLength() As Integer
        Get
            Return m_MinorTickLength
        End Get
        Set(ByVal Value As Integer)
            m_MinorTickLength = Value
            RaiseEvent SlidingScaleTicksPropertyChanged("MinorTickLength")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("MinorTicksCount")> Public Property MinorTicksCount() As Integer
        Get
            Return m_MinorTicksCount
        End Get
        Set(ByVal Value As Integer)
            m_MinorTicksCount = Math.Max(0, Value)
            RaiseEvent SlidingScaleTicksPropertyChanged("MinorTicksCount")
        End Set
    End Property
End Class

''' <summary>
''' The setters store what they are given: Min, Max and Value are not clamped here. Drags and key
''' steps keep Value within Min and Max, or wrap it on a Circular scale.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> Public Class SlidingScaleValues
    Public Event SlidingScaleValuesPropertyChanged(ByVal propertyModified As String)
    Private m_Max As Integer = 100
    Private m_Min As Integer = 0
    Private m_Value As Integer = 0
    Private m_ValueInString As String
    Private m_Tooltip As Boolean = True

    <NotifyParentProperty(True), HSlidingScale.Description("Max")> Public Property Max() As Integer
        Get
            Return m_Max
        End Get
        Set(ByVal Value As Integer)
            m_Max = Value
            RaiseEvent SlidingScaleValuesPropertyChanged("Max")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("Min")> Public Property Min() As Integer
        Get
            Return m_Min
        End Get
        Set(ByVal Value As Integer)
            m_Min = Value
            RaiseEvent SlidingScaleValuesPropertyChanged("Min")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("Value")> Public Property Value() As Integer
        Get
            Return m_Value
        End Get
        Set(ByVal Value_ As Integer)
            m_Value = Value_
            RaiseEvent SlidingScaleValuesPropertyChanged("Value")
        End Set
    End Property

    ' Written by the control on every Value change; raises no event.
    <NotifyParentProperty(True), HSlidingScale.Description("ValueInString")> Public Property ValueInString() As String
        Get
            Return m_ValueInString
        End Get
        Set(ByVal Value_ As String)
            m_ValueInString = Value_
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("Tooltip")> Public Property Tooltip() As Boolean
        Get
            Return m_Tooltip
        End Get
        Set(ByVal Value_ As Boolean)
            m_Tooltip = Value_
            RaiseEvent SlidingScaleValuesPropertyChanged("Tooltip")
        End Set
    End Property
End Class

''' <summary>
''' The scale's labels (Format and Unit, on the side ScalePosition names: Top or Bottom of a
''' horizontal tape, Left or Right of a vertical one), ScaleRange (the span of values seen across
''' the control) and ScaleType: Unlimited, an endless tape whose value stops at Min and Max, or
''' Circular, a tape on which Max meets Min again.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> Public Class HSlidingScaleMeasurement
    Public Event SlidingScaleMeasurementPropertyChanged(ByVal propertyModified As String)
    Public Enum ScalePositions
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum
    Public Enum TypesScale
        Unlimited = 0
        Circular = 1
    End Enum
    Private m_Format As String = "Default"
    Private m_ScalePosition As ScalePositions
    Private m_ScaleRange As Integer = 100
    Private m_ScaleType As TypesScale = TypesScale.Unlimited
    Private m_Unit As String = ""

    Public Sub New(ByVal Posizione As ScalePositions)
        m_ScalePosition = Posizione
    End Sub

    <NotifyParentProperty(True), HSlidingScale.Description("Format")> Public Property Format() As String
        Get
            Return m_Format
        End Get
        Set(ByVal Value As String)
            m_Format = Value
            RaiseEvent SlidingScaleMeasurementPropertyChanged("Format")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("ScalePosition")> Public Property ScalePosition() As ScalePositions
        Get
            Return m_ScalePosition
        End Get
        Set(ByVal Value As ScalePositions)
            m_ScalePosition = Value
            RaiseEvent SlidingScaleMeasurementPropertyChanged("ScalePosition")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("ScaleRange")> Public Property ScaleRange() As Integer
        Get
            Return m_ScaleRange
        End Get
        Set(ByVal Value As Integer)
            m_ScaleRange = Math.Max(1, Value)
            RaiseEvent SlidingScaleMeasurementPropertyChanged("ScaleRange")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("ScaleType")> Public Property ScaleType() As TypesScale
        Get
            Return m_ScaleType
        End Get
        Set(ByVal Value As TypesScale)
            m_ScaleType = Value
            RaiseEvent SlidingScaleMeasurementPropertyChanged("ScaleType")
        End Set
    End Property

    <NotifyParentProperty(True), HSlidingScale.Description("Unit")> Public Property Unit() As String
        Get
            Return m_Unit
        End Get
        Set(ByVal Value As String)
            m_Unit = Value
            RaiseEvent SlidingScaleMeasurementPropertyChanged("Unit")
        End Set
    End Property
End Class

Public Class VSlidingScaleMeasurement
    Inherits HSlidingScaleMeasurement
    Public Sub New()
        MyBase.New(ScalePositions.Left)
    End Sub
End Class

''' <summary>
''' The keyboard stepping of HSlidingScale and VSlidingScale (their KeyInput).
''' </summary>
Public Class HSlidingScaleKeyInput
    Inherits KeyInput
    Public Sub New(ByVal Increment As Single, ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, Optional ByVal KeyInput As Boolean = False)
        MyBase.New(Increment, KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class

Public Class VSlidingScaleKeyInput
    Inherits KeyInput
    Public Sub New(ByVal Increment As Single, ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, Optional ByVal KeyInput As Boolean = False)
        MyBase.New(Increment, KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class
End Namespace
