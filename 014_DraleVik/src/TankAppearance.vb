' Groups the appearance settings of a tank display into one object the designer can edit: colors,
' flags and numeric settings are held here, and the background gradient and division marks are
' held in nested TankBackgroundScale and TankDivisions objects. Edits inside either nested object
' are caught through WithEvents fields and raised again as TankAppearancePropertyChanged with a
' fixed name, so a listener only has to watch one event. Most scalar setters raise that same event
' with their own name. The constructor must create both nested objects before it assigns their
' properties. The TypeConverter attributes name the converter the designer uses for each class.
#Region "Namespaces"
Imports DraleVik
Imports System.IO.Path
Imports System.Configuration
Imports System.ComponentModel
Imports System.ComponentModel.TypeDescriptor
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
#End Region
Namespace DraleVik
''' <summary>
''' Tank Appearance class
''' </summary>
''' <remarks>Divisions, BackgroundScale, some designing parameters</remarks>
<TypeConverter(GetType(TankAppearanceTypeConverter))> Public Class TankAppearance

#Region "TankAppearance"
#Region "Propiedades"
    ''' <summary>
    ''' Listeners receive the name of the changed setting, for example "SigmaFocus", or
    ''' "BackgroundScale"/"Divisions" when the change happened inside one of the nested objects.
    ''' </summary>
    Public Delegate Sub TankAppearancePropertyChangedEventHandler(ByVal str As String)
    Public Event TankAppearancePropertyChanged As TankAppearancePropertyChangedEventHandler
    ''' <summary>
    ''' WithEvents lets the Handles clause below follow whatever object is currently stored here, so
    ''' assigning a new object re-targets the forwarding handler.
    ''' </summary>
    Private WithEvents m_TankBackgroundScale As TankBackgroundScale

#Region "TankBackgroundScale"
#Region "Property BackgroundProperties"
    ''' <summary>
    ''' Content serialization makes the designer write out the nested object's own properties rather
    ''' than one opaque value, and Repaint refreshes the grid when it changes.
    ''' </summary>
    <BrowsableAttribute(True), RefreshProperties(RefreshProperties.Repaint), Tank.DescriptionAttribute("BackgroundProperties"), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)> _
    Public Property BackgroundProperties() As TankBackgroundScale
        Get
            Return m_TankBackgroundScale
        End Get
        Set(ByVal Value As TankBackgroundScale)
            ' Replacing the object raises no TankAppearancePropertyChanged by itself; only later
            ' edits to the new object are forwarded.
            m_TankBackgroundScale = Value
        End Set
    End Property
#End Region
#Region "TankBackgroundScale_TankBackgroundScalePropertyChanged"
    ''' <summary>
    ''' The nested event carries no name, so this always reports "BackgroundScale" whichever inner
    ''' property changed.
    ''' </summary>
    Sub TankBackgroundScale_TankBackgroundScalePropertyChanged() Handles m_TankBackgroundScale.TankBackgroundScalePropertyChanged
        RaiseEvent TankAppearancePropertyChanged("BackgroundScale")
    End Sub
#End Region
#End Region
#Region "TankDivisions"
#Region "Property BackgroundProperties"
    Private WithEvents m_Divisions As TankDivisions
#End Region
#Region "Property Divisions"
    <BrowsableAttribute(True), RefreshProperties(RefreshProperties.Repaint), Tank.DescriptionAttribute("TankDivisions"), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)> _
    Public Property Divisions() As TankDivisions
        Get
            Return m_Divisions
        End Get
        Set(ByVal Value As TankDivisions)
            ' As with BackgroundProperties, a new object re-wires the handler through WithEvents
            ' but raises no event.
            m_Divisions = Value
        End Set
    End Property
#End Region
#Region "Property Divisions_DivisionsPropertyChanged"
    ''' <summary>
    ''' Forwards any TankDivisions change as "Divisions"; which inner property changed is not passed
    ''' on.
    ''' </summary>
    Sub Divisions_DivisionsPropertyChanged() Handles m_Divisions.TankDivisionsPropertyChanged
        RaiseEvent TankAppearancePropertyChanged("Divisions")
    End Sub
#End Region
#End Region
#Region "Property RoundBottom"
    Dim m_roundBottom As Boolean
    <BrowsableAttribute(True), CategoryAttribute("Appearance"), NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("RoundBottom"), EditorBrowsableAttribute(EditorBrowsableState.Always)> _
    Public Property RoundBottom() As Boolean
        Get
            Return m_roundBottom
        End Get
        Set(ByVal Value As Boolean)
            m_roundBottom = Value
            RaiseEvent TankAppearancePropertyChanged("RoundBottom")
        End Set
    End Property
#End Region
#Region "Property SurfaceDepth"
    Dim m_surfaceDepth As Short
    <BrowsableAttribute(True), CategoryAttribute("Appearance"), Tank.DescriptionAttribute("SurfaceDepth"), EditorAttribute(GetType(TankBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SurfaceDepth() As Short
        Get
            Return m_surfaceDepth
        End Get
        Set(ByVal Value As Short)
            m_surfaceDepth = Value
            RaiseEvent TankAppearancePropertyChanged("SurfaceDepth")
        End Set
    End Property
#End Region
#Region "Property LiquidColor"
    Dim m_LiquidColor As Color
    <BrowsableAttribute(True), EditorAttribute(GetType(TankColorEditor), GetType(System.Drawing.Design.UITypeEditor)), CategoryAttribute("Appearance"), Tank.DescriptionAttribute("LiquidColor"), NotifyParentPropertyAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always)> _
    Public Property LiquidColor() As Color
        Get
            Return m_LiquidColor
        End Get
        Set(ByVal Value As Color)
            m_LiquidColor = Value
            RaiseEvent TankAppearancePropertyChanged("LiquidColor")
        End Set
    End Property
#End Region
#Region "Property GlassColor"
    Dim m_GlassColor As Color
    <BrowsableAttribute(True), EditorAttribute(GetType(TankColorEditor), GetType(System.Drawing.Design.UITypeEditor)), CategoryAttribute("Appearance"), Tank.DescriptionAttribute("GlassColor"), NotifyParentPropertyAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always)> _
    Public Property GlassColor() As Color
        Get
            Return m_GlassColor
        End Get
        Set(ByVal Value As Color)
            m_GlassColor = Value
            RaiseEvent TankAppearancePropertyChanged("GlassColor")
        End Set
    End Property
#End Region
#Region "Property SigmaFocus"
    Dim m_SigmaFocus As Single
    <BrowsableAttribute(True), EditorAttribute(GetType(TankBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)), CategoryAttribute("Appearance"), Tank.DescriptionAttribute("SigmaFocus")> _
    Public Property SigmaFocus() As Single
        Get
            Return m_SigmaFocus
        End Get
        Set(ByVal Value As Single)
            ' Keeps the stored value at most 100: 250 is stored as 100 and 42.5 stays 42.5. The
            ' event is raised after whichever branch runs.
            If Value > 100 Then
                m_SigmaFocus = 100
            ElseIf Value < 0 Then
                m_SigmaFocus = 1
            Else
                m_SigmaFocus = Value
            End If
            RaiseEvent TankAppearancePropertyChanged("SigmaFocus")
        End Set
    End Property
#End Region
#Region "Property SigmaScale"
    Dim l_SigmaScale As Single
    <BrowsableAttribute(True), EditorAttribute(GetType(TankBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)), CategoryAttribute("Appearance"), Tank.DescriptionAttribute("SigmaScale")> _
    Public Property SigmaScale() As Single
        Get
            Return l_SigmaScale
        End Get
        Set(ByVal Value As Single)
            ' Same upper limit of 100 as SigmaFocus, so 120 is stored as 100.
            If Value > 100 Then
                l_SigmaScale = 100
            ElseIf Value < 0 Then
                l_SigmaScale = 1
            Else
                l_SigmaScale = Value
            End If
            RaiseEvent TankAppearancePropertyChanged("SigmaScale")
        End Set
    End Property
#End Region
#Region "Property Style3D"
    Dim m_style3D As Boolean
    <BrowsableAttribute(True), CategoryAttribute("Appearance"), Tank.DescriptionAttribute("Style3D")> _
    Public Property Style3D() As Boolean
        Get
            Return m_style3D
        End Get
        Set(ByVal Value As Boolean)
            m_style3D = Value
            RaiseEvent TankAppearancePropertyChanged("Style3D")
        End Set
    End Property
#End Region
#Region "ToString"
    Overrides Function ToString() As String
        ' The first two slots are the literal words "BackgroundProperties" and "Divisions", not
        ' the nested objects' values. The rest follow in this order: glass color, liquid color,
        ' round bottom, sigma focus, sigma scale, surface depth and 3D style, each using its
        ' type's own ToString.
        Return String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8}", "BackgroundProperties", "Divisions", Me.m_GlassColor.ToString, Me.m_LiquidColor.ToString, Me.m_roundBottom.ToString, Me.m_SigmaFocus.ToString, Me.l_SigmaScale.ToString, Me.m_surfaceDepth.ToString, Me.m_style3D.ToString)
    End Function
#End Region
#End Region
#Region "Constructors"
    ''' <summary>
    ''' This class's own values are written straight to the fields, so SigmaFocus and SigmaScale are
    ''' not limited to 100 here and no TankAppearancePropertyChanged is raised for them.
    ''' </summary>
    Public Sub New(ByVal Glass_Color As Color, ByVal Liquid_Color As Color, ByVal Round_Bottom As Boolean, ByVal Sigma_Focus As Single, ByVal Sigma_Scale As Single, ByVal Surface_Depth As Short, ByVal Style As Boolean, ByVal Background_Scale As Boolean, ByVal Background_Scale_Width As Short, ByVal Middle_Color As Color, ByVal Middle_Color_Percent As Single, ByVal Start_Color As Color, ByVal End_Color As Color, ByVal End_Color_Percent As Single, ByVal ArcBase_Color As Color, ByVal Divisions As Boolean, ByVal Division_Length As Short, ByVal DivisionMayor_Color As Color, ByVal DivisionMedium_Color As Color, ByVal DivisionMinor_Color As Color, ByVal Division_Width As Short, ByVal Number_Of_Divisions As Short)
        ' Both nested objects must exist before the assignments below use them, and storing them
        ' hooks up the WithEvents handlers. Any event raised while New runs reaches no outside
        ' listener, because none can subscribe before New returns.
        Me.m_TankBackgroundScale = New TankBackgroundScale
        Me.m_Divisions = New TankDivisions
        'Setting Backgorond Scale
        Me.m_GlassColor = Glass_Color
        Me.m_LiquidColor = Liquid_Color
        Me.m_roundBottom = Round_Bottom
        Me.m_SigmaFocus = Sigma_Focus
        Me.l_SigmaScale = Sigma_Scale
        Me.m_surfaceDepth = Surface_Depth
        Me.m_style3D = Style
        ' These go through TankBackgroundScale's setters, so MiddleColorPercent and
        ' EndColorPercent are held to 0..100 even here.
        Me.m_TankBackgroundScale.BackgroundScale = Background_Scale
        Me.m_TankBackgroundScale.BackgroundScaleWidth = Background_Scale_Width
        Me.m_TankBackgroundScale.MiddleColor = Middle_Color
        Me.m_TankBackgroundScale.MiddleColorPercent = Middle_Color_Percent
        Me.m_TankBackgroundScale.StartColor = Start_Color
        Me.m_TankBackgroundScale.EndColor = End_Color
        Me.m_TankBackgroundScale.EndColorPercent = End_Color_Percent
        'Seting Divisions
        Me.m_Divisions.ArcBaseColor = ArcBase_Color
        Me.m_Divisions.MayorColor = DivisionMayor_Color
        Me.m_Divisions.MediumColor = DivisionMedium_Color
        Me.m_Divisions.MinorColor = DivisionMinor_Color
        Me.m_Divisions.DivisionLength = Division_Length
        Me.m_Divisions.Divisions = Divisions
        Me.m_Divisions.NumberOfDivisions = Number_Of_Divisions
        Me.m_Divisions.DivisionWidth = Division_Width
    End Sub
#End Region
#End Region

End Class
''' <summary>
''' Tank Background Scale parameter class
''' </summary>
''' <remarks>
''' Defines The background colors.
''' </remarks>
<TypeConverter(GetType(TankBackgroundScaleTypeConverter))> Public Class TankBackgroundScale

#Region "TankBackgroundScale"
#Region "Constructors"
    Public Sub New()
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' The event has no parameters, so listeners learn that something changed but not what.
    ''' </summary>
    Public Delegate Sub TankBackgroundScalePropertyChangedEventHandler()
    Public Event TankBackgroundScalePropertyChanged As TankBackgroundScalePropertyChangedEventHandler
#End Region
#Region "StartColor"
    Dim m_StartColor As Color
    <Editor(GetType(TankColorEditor), GetType(System.Drawing.Design.UITypeEditor)), NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("StartColor")> Public Property StartColor() As Color
        Set(ByVal Value As Color)
            ' Each setter in this class raises the event on every assignment, even when the new
            ' value equals the old one.
            m_StartColor = Value
            RaiseEvent TankBackgroundScalePropertyChanged()
        End Set
        Get
            Return m_StartColor
        End Get
    End Property
#End Region
#Region "MiddleColor"
    Dim m_MiddleColor As Color
    <Editor(GetType(TankColorEditor), GetType(System.Drawing.Design.UITypeEditor)), NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("MiddleColor")> Public Property MiddleColor() As Color
        Set(ByVal Value As Color)
            m_MiddleColor = Value
            RaiseEvent TankBackgroundScalePropertyChanged()
        End Set
        Get
            Return m_MiddleColor
        End Get
    End Property
#End Region
#Region "MiddleColorPercent"
    Dim m_MiddleColorPercent As Single
    <Editor(GetType(TankBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)), NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("MiddleColorPercent")> Public Property MiddleColorPercent() As Single
        Set(ByVal Value As Single)
            ' Holds the percentage in 0..100: -5 becomes 0, 130 becomes 100 and 60 stays 60.
            If Value < 0 Then
                m_MiddleColorPercent = 0
            ElseIf Value > 100 Then
                m_MiddleColorPercent = 100
            Else
                m_MiddleColorPercent = Value
            End If
            RaiseEvent TankBackgroundScalePropertyChanged()
        End Set
        Get
            Return m_MiddleColorPercent
        End Get
    End Property
#End Region
#Region "EndColor"
    Dim m_EndColor As Color
    <Editor(GetType(TankColorEditor), GetType(System.Drawing.Design.UITypeEditor)), NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("EndColor")> Public Property EndColor() As Color
        Set(ByVal Value As Color)
            m_EndColor = Value
            RaiseEvent TankBackgroundScalePropertyChanged()
        End Set
        Get
            Return m_EndColor
        End Get
    End Property
#End Region
#Region "EndColorPercent"
    Dim m_EndColorPercent As Single
    <Editor(GetType(TankBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)), NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("EndColorPercent")> Public Property EndColorPercent() As Single
        Set(ByVal Value As Single)
            ' Same 0..100 limit as MiddleColorPercent, so 101 is stored as 100.
            If Value < 0 Then
                m_EndColorPercent = 0
            ElseIf Value > 100 Then
                m_EndColorPercent = 100
            Else
                m_EndColorPercent = Value
            End If
            RaiseEvent TankBackgroundScalePropertyChanged()
        End Set
        Get
            Return m_EndColorPercent
        End Get
    End Property
#End Region
#Region "BackgroundScaleProperty"
    Dim m_backgroundScale As Boolean
    <NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("BackgroundScaleProperty")> Public Property BackgroundScale() As Boolean
        Set(ByVal Value As Boolean)
            m_backgroundScale = Value
            RaiseEvent TankBackgroundScalePropertyChanged()
        End Set
        Get
            Return m_backgroundScale
        End Get
    End Property
#End Region
#Region "BackgroundScaleWidth"
    Dim m_BackgroundScaleWidth As Short
    <Editor(GetType(TankBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)), NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("BackgroundScaleWidth")> Public Property BackgroundScaleWidth() As Short
        Set(ByVal Value As Short)
            ' The width is stored without a range check.
            m_BackgroundScaleWidth = Value
            RaiseEvent TankBackgroundScalePropertyChanged()
        End Set
        Get
            Return m_BackgroundScaleWidth
        End Get
    End Property
#End Region

#Region "ToString"
    Overrides Function ToString() As String
        ' Fields appear in this order: flag, width, middle color, middle percent, start color, end
        ' color, end percent. This is not the order in which the properties are declared.
        Return String.Format("{0},{1},{2},{3},{4},{5},{6}", Me.m_backgroundScale.ToString, Me.m_BackgroundScaleWidth.ToString, Me.m_MiddleColor.ToString, Me.m_MiddleColorPercent.ToString, Me.m_StartColor.ToString, Me.m_EndColor.ToString, Me.m_EndColorPercent.ToString)
    End Function
#End Region

#End Region
End Class
End Namespace
