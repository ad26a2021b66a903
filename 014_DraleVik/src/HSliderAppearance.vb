' Groups the settings that decide how a horizontal slider is drawn: six scalar values (bar width,
' offset from the extremes, end rounding, active and inactive bar colors, 3D style) and three
' nested setting objects for the background scale, the divisions and the cursor. Each scalar
' setter stores its value and raises HSliderAppearancePropertyChanged with the property's name.
' The handlers on the three WithEvents fields turn a change event from a nested object into that
' same event under a fixed name, so a listener only needs to subscribe here. The constructor
' creates and fills all three nested objects before the instance is handed out.
Imports System.Security.Permissions
Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Drawing

Namespace DraleVik
    <TypeConverter(GetTYpe(HSliderAppearanceTypeConverter))> Public Class HSliderAppearance
        ''' <summary>
        ''' Byte-backed choice of which bar ends are rounded; Both is 3, which equals Left Or Right.
        ''' </summary>
        Public Enum EndRound As Byte
            None = 0
            Left = 1
            Right = 2
            Both = 3
            ' Names of the control body (Lic_HSlider.vb) and of demo 004.
            EXTERNAL = Left
            INTERNAL = Right
            TOTAL = Both
            NoRound = None
            Linear = None
            Circular = Both
            SliderEnds = Both
        End Enum

        ''' <summary>
        ''' Listeners receive the name of the setting that changed, for example "BarWidth" or
        ''' "CursorProperties".
        ''' </summary>
        Public Delegate Sub HSliderAppearancePropertyChangedEventHandler(ByVal str As String)

        ''' <summary>
        ''' WithEvents keeps the Handles clauses below attached to whichever object the field
        ''' currently holds, including after a property setter replaces it.
        ''' </summary>
        Private WithEvents m_HSliderBackgroundScale As HSliderBackgroundScale
        Private WithEvents m_Divisions As HSliderDivisions
        Private WithEvents m_HSliderCursorProperties As HSliderCursor

        Public Event HSliderAppearancePropertyChanged As HSliderAppearancePropertyChangedEventHandler

        ''' <summary>
        ''' Content serialization makes the designer write out the nested object's own properties;
        ''' replacing the object through this setter raises no change event, though the handler
        ''' moves to the new object.
        ''' </summary>
        <RefreshProperties(RefreshProperties.All), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
        Browsable(True), _
        HSlider.DescriptionAttribute("BackgroundProperties")> _
        Public Property BackgroundProperties As HSliderBackgroundScale
            Get
                Return m_HSliderBackgroundScale
            End Get
            Set(ByVal value As HSliderBackgroundScale)
                m_HSliderBackgroundScale = value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as BackgroundProperties: replacing the object raises nothing, and the
        ''' WithEvents field rewires the Divisions handler to the new instance.
        ''' </summary>
        <RefreshProperties(RefreshProperties.All), _
       DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
        Browsable(True), _
        HSlider.DescriptionAttribute("Divisions")> _
        Public Property Divisions As HSliderDivisions
            Get
                Return m_Divisions
            End Get
            Set(ByVal value As HSliderDivisions)
                m_Divisions = value
            End Set
        End Property

        <RefreshProperties(RefreshProperties.All), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
        Browsable(True), _
        HSlider.DescriptionAttribute("CursorProperties")> _
        Public Property CursorProperties As HSliderCursor
            Get
                Return m_HSliderCursorProperties
            End Get
            Set(ByVal value As HSliderCursor)
                m_HSliderCursorProperties = value
            End Set
        End Property

        ''' <summary>
        ''' Backing fields for the scalar settings; the constructor writes them directly, so
        ''' building the object raises no change event for them.
        ''' </summary>
        Private _Ends_Round As EndRound
        Private _Bar_Width As Short
        Private _Offset_From_Extremes As Short
        Private _Active_Bar_Color As Color
        Private _Inactive_Bar_Color As Color
        Private _Style3D As Boolean

        <Browsable(True), HSlider.DescriptionAttribute("SliderEndsRound"), _
         Category("Appearance"), _
         NotifyParentProperty(True), _
        EditorBrowsableAttribute(EditorBrowsableState.Always)> _
        Public Property EndsRound() As EndRound
            Get
                Return _Ends_Round
            End Get
            Set(ByVal Value As EndRound)
                ' No enum check is made, so any Byte value, even one outside the declared members,
                ' is stored and announced.
                _Ends_Round = Value
                RaiseEvent HSliderAppearancePropertyChanged("EndsRound")
            End Set
        End Property


        <Browsable(True), HSlider.DescriptionAttribute("SliderBarWidth"), _
         Category("Appearance"), _
        Editor(GetType(HSliderBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property BarWidth() As Short
            Get
                Return _Bar_Width
            End Get
            Set(ByVal Value As Short)
                ' Stored without bounds checking, so zero or negative widths pass through, and the
                ' event fires even when the new value equals the old one.
                _Bar_Width = Value
                RaiseEvent HSliderAppearancePropertyChanged("BarWidth")
            End Set
        End Property

        <Browsable(True), HSlider.DescriptionAttribute("SliderOffsetFromExtremes"), _
        Category("Appearance"), Editor(GetType(HSliderBorderWidthEditor), _
        GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property OffsetFromExtremes() As Short
            Get
                Return _Offset_From_Extremes
            End Get
            Set(ByVal Value As Short)
                ' Like BarWidth: no limit check, and the event fires on every assignment.
                _Offset_From_Extremes = Value
                RaiseEvent HSliderAppearancePropertyChanged("OffsetFromExtremes")
            End Set
        End Property

        <Browsable(True), HSlider.DescriptionAttribute("SliderActiveBarColor"), _
        Category("Appearance"), _
        Editor(GetType(HSliderColorEditor), _
        GetType(System.Drawing.Design.UITypeEditor)), _
        EditorBrowsableAttribute(EditorBrowsableState.Always), _
        NotifyParentPropertyAttribute(True)> _
        Public Property ActiveBarColor() As Color
            Get
                Return _Active_Bar_Color
            End Get
            Set(ByVal Value As Color)
                _Active_Bar_Color = Value
                RaiseEvent HSliderAppearancePropertyChanged("ActiveBarColor")
            End Set
        End Property


        <Browsable(True), HSlider.DescriptionAttribute("SliderInactiveBarColor"), _
        Category("Appearance"), _
        Editor(GetType(HSliderColorEditor), _
        GetType(System.Drawing.Design.UITypeEditor)), _
        EditorBrowsableAttribute(EditorBrowsableState.Always), _
        NotifyParentPropertyAttribute(True)> _
        Public Property InactiveBarColor() As Color
            Get
                Return _Inactive_Bar_Color
            End Get
            Set(ByVal Value As Color)
                _Inactive_Bar_Color = Value
                RaiseEvent HSliderAppearancePropertyChanged("InactiveBarColor")
            End Set
        End Property

        <Browsable(True), HSlider.DescriptionAttribute("Style3D"), _
        Category("Appearance")> _
        Public Property Style3D() As Boolean
            Get
                Return _Style3D
            End Get
            Set(ByVal Value As Boolean)
                _Style3D = Value
                RaiseEvent HSliderAppearancePropertyChanged("Style3D")
            End Set
        End Property

        ''' <summary>
        ''' The first three slots are fixed literals rather than the nested objects' contents, and
        ''' OffsetFromExtremes is not included. Example: Red active color, width 6, ends 3, Gray
        ''' inactive color and no 3D give "BackgroundProperties,CursorProperties,Divisions,Color
        ''' [Red],6,Both,Color [Gray],False"; because several EndRound names share the value 3,
        ''' which of them is printed is not fixed.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("{0},{1},{2},{3},{4},{5},{6},{7}", _
            "BackgroundProperties", _
            "CursorProperties", _
            "Divisions", _
            _Active_Bar_Color.ToString, _
            _Bar_Width.ToString, _
            _Ends_Round.ToString, _
            _Inactive_Bar_Color.ToString, _
            _Style3D.ToString)
        End Function

        ''' <summary>
        ''' The cursor object's argument is ignored; every cursor change is passed upward under the
        ''' single name "CursorProperties".
        ''' </summary>
        Public Sub HSliderCursorProperties_HSliderCursorPropertyChanged(ByVal str As String) Handles m_HSliderCursorProperties.HSliderCursorPropertyChanged
            RaiseEvent HSliderAppearancePropertyChanged("CursorProperties")
        End Sub

        Public Sub Divisions_DivisionsPropertyChanged() Handles m_Divisions.HSliderDivisionsPropertyChanged
            RaiseEvent HSliderAppearancePropertyChanged("Divisions")
        End Sub

        ''' <summary>
        ''' Background changes are reported as "BackgroundScale", not as the property name
        ''' BackgroundProperties, so a listener that compares names must match this string.
        ''' </summary>
        Public Sub HSliderBackgroundScale_HSliderBackgroundScalePropertyChanged() Handles m_HSliderBackgroundScale.HSliderBackgroundScalePropertyChanged
            RaiseEvent HSliderAppearancePropertyChanged("BackgroundScale")
        End Sub

        ''' <summary>
        ''' Copies each argument into either a scalar field or one of the nested objects; this
        ''' constructor checks none of them.
        ''' </summary>
        Public Sub New(ByVal Bar_Width As Short,
                       ByVal Offset_From_Extremes As Short,
                       ByVal Ends_Round As EndRound,
                       ByVal Inactiva_Bar_Color As System.Drawing.Color,
                       ByVal Active_Bar_Color As System.Drawing.Color,
                       ByVal Style_3D As Boolean,
                       ByVal Background_Scale As Boolean,
                       ByVal Background_Scale_Width As Short,
                       ByVal Middle_Color As Color,
                       ByVal Middle_Color_Percent As Single,
                       ByVal Start_Color As Color,
                       ByVal End_Color As Color,
                       ByVal End_Color_Percent As Single,
                       ByVal ArcBase_Color As Color,
                       ByVal Divisions As Boolean,
                       ByVal Division_Length As Short,
                       ByVal DivisionMayor_Color As Color,
                       ByVal DivisionMedium_Color As Color,
                       ByVal DivisionMinor_Color As Color,
                       ByVal Division_Width As Short,
                       ByVal Number_Of_Divisions As Short,
                       ByVal Active_Led_Color As Color,
                       ByVal Cursor_Color As Color,
                       ByVal Cursor_Height As Single,
                       ByVal Cursor_Image As Bitmap,
                       ByVal Cursor_Type As Varie.SliderCursors,
                       ByVal CursorWidth As Single,
                       ByVal Inactive_Led_Color As Color)
            ' The nested objects must exist before the assignments below dereference them. Because
            ' the fields are WithEvents, each object is wired to its handler as soon as it is
            ' assigned, so any event it raises while being filled is relayed, though no outside
            ' listener can be attached yet.
            Me.m_HSliderBackgroundScale = New HSliderBackgroundScale
            Me.m_Divisions = New HSliderDivisions
            Me.m_HSliderCursorProperties = New HSliderCursor

            m_Divisions.ArcBaseColor = ArcBase_Color
            m_HSliderBackgroundScale.BackgroundScale = Background_Scale
            m_HSliderBackgroundScale.BackgroundScaleWidth = Background_Scale_Width


            _Bar_Width = Bar_Width
            _Offset_From_Extremes = Offset_From_Extremes
            _Ends_Round = Ends_Round
            _Inactive_Bar_Color = Inactiva_Bar_Color
            _Active_Bar_Color = Active_Bar_Color
            _Style3D = Style_3D


            m_HSliderBackgroundScale.MiddleColor = Middle_Color
            m_HSliderBackgroundScale.MiddleColorPercent = Middle_Color_Percent
            m_HSliderBackgroundScale.StartColor = Start_Color
            m_HSliderBackgroundScale.EndColor = End_Color
            m_HSliderBackgroundScale.EndColorPercent = End_Color_Percent


            m_Divisions.MayorColor = DivisionMayor_Color
            m_Divisions.MediumColor = DivisionMedium_Color
            m_Divisions.MinorColor = DivisionMinor_Color
            m_Divisions.DivisionLength = Division_Length
            ' Here Divisions is the Boolean parameter, which shadows the Divisions property inside
            ' the constructor, so this switches division drawing on or off instead of replacing
            ' the object.
            m_Divisions.Divisions = Divisions
            m_Divisions.NumberOfDivisions = Number_Of_Divisions
            m_Divisions.DivisionWidth = Division_Width

            ' All seven cursor settings go straight into the new HSliderCursor object; this class
            ' keeps no copy of them.
            m_HSliderCursorProperties.ActiveLedColor = Active_Led_Color
            m_HSliderCursorProperties.CursorColor = Cursor_Color
            m_HSliderCursorProperties.CursorHeight = Cursor_Height
            m_HSliderCursorProperties.CursorImage = Cursor_Image
            m_HSliderCursorProperties.CursorType = Cursor_Type
            m_HSliderCursorProperties.CursorWidth = CursorWidth
            m_HSliderCursorProperties.InactiveLedColor = Inactive_Led_Color
        End Sub

    End Class
End Namespace
