' Groups a slider's appearance settings into one object that a property grid can expand. It
' combines three nested settings objects (background scale, divisions, cursor) with the bar's own
' end rounding, sizes, colors and 3D flag. Each nested object sits in a WithEvents field, and a
' handler here re-raises its change event as VSliderAppearancePropertyChanged with a fixed group
' name. The plain properties raise the same event from their setters, passing their own name, so
' one listener on this event hears about changes at both levels. The constructor creates the
' nested objects before filling them, so the forwarding handlers are already hooked when the
' nested setters run.
Namespace DraleVik

'' <summary>
'' Class VSliderAppearance.
'' </summary>
<System.ComponentModel.TypeConverter(GetType(VSliderAppearanceTypeConverter))> _
Public Class VSliderAppearance
    ''' <summary>
    ''' Single change notification for the whole object; the string is either the name of a plain
    ''' property or one of the group names "BackgroundScale", "Divisions" or "CursorProperties".
    ''' </summary>
    Public Event VSliderAppearancePropertyChanged(ByVal str As String)

    ''
    '' Backgroundd Scale Property Management
    ''
    Private WithEvents m_VSliderBackgroundScale As VSliderBackgroundScale

    ''' <summary>
    ''' The nested event carries no argument, so every background scale change is reported as
    ''' "BackgroundScale", which is not the same text as the property name BackgroundProperties.
    ''' </summary>
    Public Sub VSliderBackgroundScale_VSliderBackgroundScalePropertyChanged() Handles m_VSliderBackgroundScale.VSliderBackgroundScalePropertyChanged
        RaiseEvent VSliderAppearancePropertyChanged("BackgroundScale")
    End Sub

    <VSlider.DescriptionAttribute("BackgroundProperties"), _
    System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.Repaint), _
    System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property BackgroundProperties() As VSliderBackgroundScale
        Get
            Return m_VSliderBackgroundScale
        End Get
        Set(ByVal Value As VSliderBackgroundScale)
            ' Assigning a WithEvents field makes VB unhook the handler from the old object and
            ' hook it to the new one, so changes in a replaced object stop being forwarded; the
            ' assignment itself raises no event, so listeners are not told of the swap.
            m_VSliderBackgroundScale = Value
        End Set
    End Property

    Private WithEvents m_Divisions As VSliderDivisions

    ''' <summary>
    ''' The handler declares no parameters, so anything the nested event passes is dropped and every
    ''' divisions change is reported under the fixed name "Divisions".
    ''' </summary>
    Public Sub Divisions_DivisionsPropertyChanged() Handles m_Divisions.VSliderDivisionsPropertyChanged
        RaiseEvent VSliderAppearancePropertyChanged("Divisions")
    End Sub

    <VSlider.DescriptionAttribute("Divisions"), _
    System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.Repaint), _
    System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Divisions() As VSliderDivisions
        Get
            Return m_Divisions
        End Get
        Set(ByVal Value As VSliderDivisions)
            ' As with BackgroundProperties, replacing the object moves the handler to the new
            ' instance and raises no event.
            m_Divisions = Value
        End Set
    End Property

    Private WithEvents m_VSliderCursorProperties As VSliderCursor

    ''' <summary>
    ''' The incoming string is ignored and every cursor change is reported as "CursorProperties", so
    ''' a listener cannot tell which cursor setting changed.
    ''' </summary>
    Public Sub VSliderCursorProperties_VSliderCursorPropertyChanged(ByVal str As String) Handles m_VSliderCursorProperties.VSliderCursorPropertyChanged
        RaiseEvent VSliderAppearancePropertyChanged("CursorProperties")
    End Sub

    <VSlider.DescriptionAttribute("CursorProperties"), _
    System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.Repaint), _
    System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property CursorProperties() As VSliderCursor
        Get
            Return m_VSliderCursorProperties
        End Get
        Set(ByVal Value As VSliderCursor)
            ' Replacing the cursor object rehooks the handler to the new instance and raises no
            ' event.
            m_VSliderCursorProperties = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in one byte with the default numbering None 0, Bottom 1, Up 2, Both 3.
    ''' </summary>
    Public Enum EndRound As Byte
        None
        Bottom
        Up
        Both
        ' Names of the control body (VSlider.vb) and of demo 004.
        Nessuno = None
        UnSemicerchio = Bottom
        UnSemicerchio1 = Up
        UnRettangolo = Both
        NoRound = None
        Circular = Both
        SliderEnds = Both
    End Enum

    Private _EndsRound As EndRound
    <System.ComponentModel.Category("Appearance") _
        , VSlider.Description("SliderEndsRound") _
        , System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always) _
        , System.ComponentModel.NotifyParentProperty(True) _
    , System.ComponentModel.BrowsableAttribute(True) _
    >
    Public Property EndsRound() As EndRound
        Get
            Return _EndsRound
        End Get
        Set(ByVal Value As EndRound)
            ' No check is made, so a number cast to EndRound outside 0..3 is stored as given
            ' before "EndsRound" is reported.
            _EndsRound = Value
            RaiseEvent VSliderAppearancePropertyChanged("EndsRound")
        End Set
    End Property

    Private _BarWidth As Short
    <System.ComponentModel.Category("Appearance") _
        , VSlider.Description("SliderBarWidth") _
    , System.ComponentModel.BrowsableAttribute(True) _
    , System.ComponentModel.Editor(GetType(VSliderBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)) _
    >
    Public Property BarWidth() As Short
        Get
            Return _BarWidth
        End Get
        Set(ByVal Value As Short)
            ' No range check: any Short, including zero or a negative, is stored and reported as
            ' "BarWidth".
            _BarWidth = Value
            RaiseEvent VSliderAppearancePropertyChanged("BarWidth")
        End Set
    End Property

    Private _OffsetFromExtremes As Short
    <System.ComponentModel.Category("Appearance") _
    , VSlider.Description("SliderOffsetFromExtremes") _
    , System.ComponentModel.BrowsableAttribute(True) _
    , System.ComponentModel.Editor(GetType(VSliderBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)) _
    >
    Public Property OffsetFromExtremes() As Short
        Get
            Return _OffsetFromExtremes
        End Get
        Set(ByVal Value As Short)
            ' Like BarWidth, any Short is accepted without a check.
            _OffsetFromExtremes = Value
            RaiseEvent VSliderAppearancePropertyChanged("OffsetFromExtremes")
        End Set
    End Property

    Private _ActiveBarColor As Color
    <System.ComponentModel.Category("Appearance") _
    , VSlider.Description("SliderActiveBarColor") _
    , System.ComponentModel.BrowsableAttribute(True) _
    , System.ComponentModel.EditorBrowsableAttribute(ComponentModel.EditorBrowsableState.Always) _
    , System.ComponentModel.Editor(GetType(VSliderColorEditor), GetType(System.Drawing.Design.UITypeEditor)) _
    , System.ComponentModel.NotifyParentPropertyAttribute(True) _
    >
    Public Property ActiveBarColor() As Color
        Get
            Return _ActiveBarColor
        End Get
        Set(ByVal Value As Color)
            ' The plain setters raise the event even when the new value equals the old one, so
            ' assigning the same color twice produces two notifications.
            _ActiveBarColor = Value
            RaiseEvent VSliderAppearancePropertyChanged("ActiveBarColor")
        End Set
    End Property

    Private _InactiveBarColor As Color
    <System.ComponentModel.Category("Appearance") _
    , VSlider.Description("SliderInactiveBarColor") _
    , System.ComponentModel.BrowsableAttribute(True) _
 , System.ComponentModel.EditorBrowsableAttribute(ComponentModel.EditorBrowsableState.Always) _
     , System.ComponentModel.Editor(GetType(VSliderColorEditor), GetType(System.Drawing.Design.UITypeEditor)) _
    , System.ComponentModel.NotifyParentPropertyAttribute(True) _
    >
    Public Property InactiveBarColor() As Color
        Get
            Return _InactiveBarColor
        End Get
        Set(ByVal Value As Color)
            ' Stored without any comparison to ActiveBarColor, so both bar colors may be the same.
            _InactiveBarColor = Value
            RaiseEvent VSliderAppearancePropertyChanged("InactiveBarColor")
        End Set
    End Property

    Private _Style3D As Boolean
    <VSlider.Description("Style3D") _
    , System.ComponentModel.Category("Appearance") _
    , System.ComponentModel.BrowsableAttribute(True) _
    >
    Public Property Style3D() As Boolean
        Get
            Return _Style3D
        End Get
        Set(ByVal Value As Boolean)
            ' Any listener redraw depends on the event raised here; the field alone changes
            ' nothing.
            _Style3D = Value
            RaiseEvent VSliderAppearancePropertyChanged("Style3D")
        End Set
    End Property

    ''' <summary>
    ''' The result is comma-separated; the first three slots are the fixed words for the nested
    ''' groups, not their contents, followed by active color, bar width, end rounding, inactive
    ''' color and 3D flag, and OffsetFromExtremes does not appear.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0},{1},{2},{3},{4},{5},{6},{7}", _
                             "BackgroundProperties", _
                             "CursorProperties", _
                              "Divisions", _
                              _ActiveBarColor.ToString, _
                              _BarWidth.ToString, _
                              _EndsRound.ToString, _
                              _InactiveBarColor.ToString, _
                              _Style3D.ToString)
    End Function

    ''' <summary>
    ''' Takes every setting of this object and its three nested objects in one call; because a
    ''' constructor with parameters is declared and no parameterless one is, instances can only be
    ''' built this way.
    ''' </summary>
    Sub New(ByVal Bar_Width As Short, ByVal Offset_From_Extremes As Short, ByVal Ends_Round As EndRound, _
                   ByVal Inactiva_Bar_Color As Color, ByVal Active_Bar_Color As Color, ByVal Style_3D As Boolean, _
                   ByVal Background_Scale As Boolean, ByVal Background_Scale_Width As Short, _
                   ByVal Middle_Color As Color, ByVal Middle_Color_Percent As Single, ByVal Start_Color As Color, _
                   ByVal End_Color As Color, ByVal End_Color_Percent As Single, _
                   ByVal ArcBase_Color As Color, ByVal Divisions As Boolean, _
                   ByVal Division_Length As Short, ByVal DivisionMayor_Color As Color, ByVal DivisionMedium_Color As Color, ByVal DivisionMinor_Color As Color, _
                   ByVal Division_Width As Short, ByVal Number_Of_Divisions As Short, _
                   ByVal Active_Led_Color As Color, ByVal Cursor_Color As Color, ByVal Cursor_Height As Single, _
                   ByVal Cursor_Image As Bitmap, ByVal Cursor_Type As Varie.SliderCursors, ByVal CursorWidth As Single, ByVal Inactive_Led_Color As Color)

        ' The nested objects must exist before their properties are filled below, and assigning
        ' them to these WithEvents fields is what hooks the forwarding handlers.
        m_VSliderBackgroundScale = New VSliderBackgroundScale()
        m_Divisions = New VSliderDivisions()
        m_VSliderCursorProperties = New VSliderCursor()

        ' The object's own fields are written directly rather than through the properties, so no
        ' change event is raised for them here.
        _BarWidth = Bar_Width
        _OffsetFromExtremes = Offset_From_Extremes
        _EndsRound = Ends_Round
        _InactiveBarColor = Inactiva_Bar_Color
        _ActiveBarColor = Active_Bar_Color
        _Style3D = Style_3D

        ' From here the nested setters run and raise their events, which the handlers forward;
        ' during construction nobody outside can yet be subscribed to
        ' VSliderAppearancePropertyChanged, so these notifications reach no one. The nested
        ' setters' own rules still apply, so out-of-range MiddleColorPercent and EndColorPercent
        ' arguments are clamped to 0..100.
        Me.m_VSliderBackgroundScale.BackgroundScale = Background_Scale
        Me.m_VSliderBackgroundScale.BackgroundScaleWidth = Background_Scale_Width
        Me.m_VSliderBackgroundScale.MiddleColor = Middle_Color
        Me.m_VSliderBackgroundScale.MiddleColorPercent = Middle_Color_Percent
        Me.m_VSliderBackgroundScale.StartColor = Start_Color
        Me.m_VSliderBackgroundScale.EndColor = End_Color
        Me.m_VSliderBackgroundScale.EndColorPercent = End_Color_Percent

        Me.m_Divisions.ArcBaseColor = ArcBase_Color
        Me.m_Divisions.MayorColor = DivisionMayor_Color
        Me.m_Divisions.MediumColor = DivisionMedium_Color
        Me.m_Divisions.MinorColor = DivisionMinor_Color
        Me.m_Divisions.DivisionLength = Division_Length
        ' Inside the constructor the Boolean parameter Divisions shadows the property of the same
        ' name, so the parameter is what gets assigned here.
        Me.m_Divisions.Divisions = Divisions
        Me.m_Divisions.NumberOfDivisions = Number_Of_Divisions
        Me.m_Divisions.DivisionWidth = Division_Width

        ' The cursor arguments are passed on exactly as received; any checks belong to the cursor
        ' object's setters.
        Me.m_VSliderCursorProperties.ActiveLedColor = Active_Led_Color
        Me.m_VSliderCursorProperties.CursorColor = Cursor_Color
        Me.m_VSliderCursorProperties.CursorHeight = Cursor_Height
        Me.m_VSliderCursorProperties.CursorImage = Cursor_Image
        Me.m_VSliderCursorProperties.CursorType = Cursor_Type
        Me.m_VSliderCursorProperties.CursorWidth = CursorWidth
        Me.m_VSliderCursorProperties.InactiveLedColor = Inactive_Led_Color


    End Sub


End Class

End Namespace
