Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' The knob: Meter's dial (values, mouse, keys, scale, cursor, transparent region) under the generic
''' option classes, with a border round the face and its own style names. The border is a ring
''' BorderWidth wide just inside the rim, BorderLight at the top left fading to BorderShadow at the
''' bottom right. StyleFlat (Knob) has a plain face, Style3D (Knob1) Meter's shaded face, and StyleDial
''' (KnobHorizontalBar) a plain face with a grip bar across it, turned with the value.
''' </summary>
<LicenseProvider(GetType(LicWindowsFileLicenseProvider)), DefaultProperty("Appearance"), _
Designer(GetType(KnobControlDesigner)), DefaultEvent("Scroll")> _
Public Class Knob
    Inherits Meter

    Public Sub New()
        MyBase.New()
        MyBase.Appearance = New Appearance(290, 250, Color.Blue, Color.Green, Color.Yellow, Color.Red, False, 50, True, Color.White, Color.Black, 10, _
            Color.Black, 1, 0, False, Color.Black, Color.Black, Color.Black, Color.Black, 10, True, 10, 1, Color.Gray, LinearGradientMode.ForwardDiagonal, True, raggio, Appearance.StyleKnob.Style3D)
        MyBase.Values = New Values(10, True, 0, True, True, 0)
        MyBase.ScaleProperties = New ScaleMeasurement("Default", False, "")
    End Sub

    ''' <summary>
    ''' The radius for a new face, a quarter of the width of the dial resized last (Meter.RaggioMeter).
    ''' </summary>
    Public Shared ReadOnly Property raggio() As Single
        Get
            Return RaggioMeter
        End Get
    End Property

    <RefreshProperties(RefreshProperties.All), Category("Appearance"), Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Description("Appearance")> _
    Shadows Property Appearance() As Appearance
        Get
            Return MyBase.Appearance
        End Get
        Set(ByVal Value As Appearance)
            MyBase.Appearance = Value
        End Set
    End Property

    <RefreshProperties(RefreshProperties.All), Category("Design"), Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Description("Values")> _
    Shadows Property Values() As Values
        Get
            Return MyBase.Values
        End Get
        Set(ByVal Value As Values)
            MyBase.Values = Value
        End Set
    End Property

    <RefreshProperties(RefreshProperties.All), Category("Design"), Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Description("ScaleMeasurement")> _
    Shadows Property ScaleProperties() As ScaleMeasurement
        Get
            Return MyBase.ScaleProperties
        End Get
        Set(ByVal Value As ScaleMeasurement)
            MyBase.ScaleProperties = Value
        End Set
    End Property

    Public Overrides Sub DrawFront(ByVal g As Graphics)
        MyBase.DrawFront(g)
        Dim r As Single = Appearance.Radius + 1
        Dim b As Single = Appearance.BorderProperties.BorderWidth
        Dim x As Single = CSng(Width / 2)
        Dim y As Single = CSng(Height / 2)
        Dim brush As New LinearGradientBrush(New RectangleF(x - r, y - r, 2 * r, 2 * r), Appearance.BorderProperties.BorderLight, Appearance.BorderProperties.BorderShadow, LinearGradientMode.ForwardDiagonal)
        If b > 0 Then
            Dim pen As New Pen(brush, b)
            g.DrawEllipse(pen, x - r + b / 2, y - r + b / 2, 2 * r - b, 2 * r - b)
            pen.Dispose()
        End If
        If Appearance.Style = Appearance.StyleKnob.StyleDial Then
            ' The bar lies along the cursor: the value's share of the arc, clockwise from ArcStart
            ' (from ArcEnd when inverted), like DrawCursor.
            Dim arco As Single = Appearance.ArcStart - Appearance.ArcEnd
            If arco <= 0 Then arco += 360
            Dim f As Double = (Values.Value - Values.Min) / (Values.Max - Values.Min)
            If ScaleProperties.Invert Then f = 1 - f
            Dim a As Double = (Appearance.ArcStart - arco * f) * Math.PI / 180
            Dim l As Single = r - b - r / 6
            Dim pen As New Pen(brush, r / 3)
            pen.StartCap = LineCap.Round
            pen.EndCap = LineCap.Round
            g.DrawLine(pen, CSng(x - l * Math.Cos(a)), CSng(y + l * Math.Sin(a)), CSng(x + l * Math.Cos(a)), CSng(y - l * Math.Sin(a)))
            pen.Dispose()
        End If
        brush.Dispose()
    End Sub
End Class

''' <summary>
''' Knob's appearance: Meter's, with the border (BorderProperties) and the knob style names.
''' </summary>
<TypeConverter(GetType(AppearanceTypeConverter))> _
Public Class Appearance
    Inherits MeterAppearance

    ''' <summary>
    ''' Two versions' names: the designer's Style3D, StyleFlat, StyleDial and demo 010's Knob1, Knob,
    ''' KnobHorizontalBar. 0 and 1 draw as Meter's StyleFlat and Style3D.
    ''' </summary>
    Public Enum StyleKnob As Byte
        StyleFlat = 0
        Style3D = 1
        StyleDial = 2
        Knob = 0
        Knob1 = 1
        KnobHorizontalBar = 2
    End Enum

    Private WithEvents m_BorderProperties As New BorderProperties

    <Meter.Description("BorderProperties"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    RefreshProperties(RefreshProperties.Repaint), Browsable(True)> _
    Public Property BorderProperties() As BorderProperties
        Get
            Return m_BorderProperties
        End Get
        Set(ByVal Value As BorderProperties)
            m_BorderProperties = Value
        End Set
    End Property

    Private Sub m_BorderProperties_BorderPropertyChanged() Handles m_BorderProperties.BorderPropertyChanged
        OnAppearancePropertyChanged("BorderProperties")
    End Sub

    <NotifyParentProperty(True), Browsable(True), Meter.Description("Style")> _
    Public Shadows Property Style() As StyleKnob
        Get
            Return MyBase.Style
        End Get
        Set(ByVal Value As StyleKnob)
            MyBase.Style = Value
        End Set
    End Property

    ''' <summary>
    ''' MeterAppearance's arguments with the border's three after Gradient. The cursor object is
    ''' Knob's CursorProperties.
    ''' </summary>
    Public Sub New(ByVal Arc_End As Single, ByVal Arc_Start As Single, ByVal FirstColor As Color, ByVal SecondColor As Color, _
                   ByVal ThirdColor As Color, ByVal FourthColor As Color, ByVal BackgroundScale As Boolean, ByVal BackgroundScaleWidth As Integer, _
                   ByVal Gradient As Boolean, ByVal BorderLight As Color, ByVal BorderShadow As Color, ByVal BorderWidth As Short, _
                   ByVal Cursor_Color As Color, ByVal Cursor_Radius As Integer, ByVal Cursor_Type As Byte, ByVal Trace_Cursor As Boolean, _
                   ByVal DivisionMayor_Color As Color, ByVal DivisionMedium_Color As Color, ByVal DivisionMinor_Color As Color, _
                   ByVal ArcBase_Color As Color, ByVal Division_Length As Short, ByVal Divisions As Boolean, ByVal Number_Of_Divisions As Short, _
                   ByVal Division_Width As Short, ByVal Front_Color As Color, ByVal Gradient_Style As LinearGradientMode, ByVal Lbls As Boolean, _
                   ByVal Radius As Single, ByVal Stile As StyleKnob)
        MyBase.New(Arc_End, Arc_Start, FirstColor, SecondColor, ThirdColor, FourthColor, BackgroundScale, BackgroundScaleWidth, Gradient, _
                   Cursor_Color, Cursor_Radius, Cursor_Type, Trace_Cursor, DivisionMayor_Color, DivisionMedium_Color, DivisionMinor_Color, _
                   ArcBase_Color, Division_Length, Divisions, Number_Of_Divisions, Division_Width, Front_Color, Gradient_Style, Lbls, Radius, Stile)
        m_BorderProperties.BorderLight = BorderLight
        m_BorderProperties.BorderShadow = BorderShadow
        m_BorderProperties.BorderWidth = BorderWidth
        Dim c As New CursorProperties
        c.CursorColor = Cursor_Color
        c.CursorWidth = Cursor_Radius
        c.CursorType = Cursor_Type
        c.TraceCursor = Trace_Cursor
        CursorProperties = c
    End Sub
End Class

''' <summary>
''' The border round a knob's face. Every setter raises BorderPropertyChanged.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class BorderProperties
    Public Event BorderPropertyChanged()

    Private m_BorderLight As Color
    <NotifyParentProperty(True), Meter.Description("BorderLight"), Editor(GetType(KnobColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BorderLight() As Color
        Get
            Return m_BorderLight
        End Get
        Set(ByVal value As Color)
            m_BorderLight = value
            RaiseEvent BorderPropertyChanged()
        End Set
    End Property

    Private m_BorderShadow As Color
    <NotifyParentProperty(True), Meter.Description("BorderShadow"), Editor(GetType(KnobColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BorderShadow() As Color
        Get
            Return m_BorderShadow
        End Get
        Set(ByVal value As Color)
            m_BorderShadow = value
            RaiseEvent BorderPropertyChanged()
        End Set
    End Property

    Private m_BorderWidth As Short
    <NotifyParentProperty(True), Meter.Description("BorderWidth"), Editor(GetType(BorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BorderWidth() As Short
        Get
            Return m_BorderWidth
        End Get
        Set(ByVal value As Short)
            m_BorderWidth = value
            RaiseEvent BorderPropertyChanged()
        End Set
    End Property
End Class

''' <summary>
''' Knob's cursor: Meter's, shown through CursorPropertiesTypeConverter.
''' </summary>
<TypeConverter(GetType(CursorPropertiesTypeConverter))> _
Public Class CursorProperties
    Inherits MeterCursorProperties
End Class

''' <summary>
''' Knob's range and value: Meter's.
''' </summary>
Public Class Values
    Inherits MeterValues
    Public Sub New(ByVal Mx As Double, ByVal Mx_Visible As Boolean, ByVal Mn As Double, ByVal Mn_Visible As Boolean, ByVal Tltp As Boolean, ByVal Vlr As Double)
        MyBase.New(Mx, Mx_Visible, Mn, Mn_Visible, Tltp, Vlr)
    End Sub
End Class

''' <summary>
''' Knob's unit, invert flag and format: Meter's.
''' </summary>
Public Class ScaleMeasurement
    Inherits MeterScaleMeasurement
    Public Sub New(ByVal Frmt As String, ByVal Inv As Boolean, ByVal Unt As String)
        MyBase.New(Frmt, Inv, Unt)
    End Sub
End Class
End Namespace
