' Holds the settings of a background color scale: an on/off flag, a width, and start, middle and
' end colors with percent values for the middle and end colors. Every setter stores its value and
' raises the parameterless VSliderBackgroundScalePropertyChanged, which VSliderAppearance forwards
' as "BackgroundScale". The two percent setters clamp into 0..100, and the other setters store any
' value.
Namespace DraleVik

'' <summary>
'' Class VSliderBackgroundScale.
'' </summary>
<System.ComponentModel.TypeConverter(GetType(VSliderBackgroundScaleTypeConverter))> _
Public Class VSliderBackgroundScale
    ''' <summary>
    ''' Carries no argument, so listeners learn only that something in this object changed, not
    ''' which property.
    ''' </summary>
    Public Event VSliderBackgroundScalePropertyChanged()
    ''' <summary>
    ''' No constructor is declared, so until set these hold type defaults: Color.Empty for the
    ''' colors and 0 for the percents.
    ''' </summary>
    Private _StartColor As Color
    Private _MiddleColor As Color
    Private _MiddleColorPercent As Single
    Private _EndColor As Color
    Private _EndColorPercent As Single

    <System.ComponentModel.EditorAttribute(GetType(VSliderColorEditor), GetType(System.Drawing.Design.UITypeEditor)) _
    , System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("StartColor") _
    >
    Public Property StartColor() As Color
        Get
            Return _StartColor
        End Get
        Set(ByVal Value As Color)
            _StartColor = Value
            RaiseEvent VSliderBackgroundScalePropertyChanged()
        End Set
    End Property


    <System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("MiddleColor") _
    , System.ComponentModel.EditorAttribute(GetType(VSliderColorEditor), GetType(System.Drawing.Design.UITypeEditor)) _
    >
    Public Property MiddleColor() As Color
        Get
            Return _MiddleColor
        End Get
        Set(ByVal Value As Color)
            _MiddleColor = Value
            RaiseEvent VSliderBackgroundScalePropertyChanged()
        End Set
    End Property


    <System.ComponentModel.EditorAttribute(GetType(VSliderBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)) _
    , System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("MiddleColorPercent") _
    >
    Public Property MiddleColorPercent() As Single
        Get
            Return _MiddleColorPercent
        End Get
        Set(ByVal Value As Single)
            ' Clamps into 0..100, so 150 is stored as 100 and -5 as 0; a NaN fails both
            ' comparisons and is stored unchanged. The event is raised whether or not the value
            ' was clamped.
            If Value < CSng(0) Then
                _MiddleColorPercent = CSng(0)
            ElseIf Value > CSng(100) Then
                _MiddleColorPercent = CSng(100)
            Else
                _MiddleColorPercent = Value
            End If

            RaiseEvent VSliderBackgroundScalePropertyChanged()
        End Set
    End Property

    <System.ComponentModel.EditorAttribute(GetType(VSliderColorEditor), GetType(System.Drawing.Design.UITypeEditor)) _
    , System.ComponentModel.NotifyParentProperty(True) _
        , VSlider.Description("EndColor") _
    >
    Public Property EndColor() As Color
        Get
            Return _EndColor
        End Get
        Set(ByVal Value As Color)
            _EndColor = Value
            RaiseEvent VSliderBackgroundScalePropertyChanged()
        End Set
    End Property


    <System.ComponentModel.EditorAttribute(GetType(VSliderBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)) _
        , System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("EndColorPercent") _
    >
    Public Property EndColorPercent() As Single
        Get
            Return _EndColorPercent
        End Get
        Set(ByVal Value As Single)
            ' Same clamp as MiddleColorPercent, applied independently; nothing orders the two
            ' percents, so an end of 30 with a middle of 80 is accepted.
            If Value < CSng(0) Then
                _EndColorPercent = CSng(0)
            ElseIf Value > CSng(100) Then
                _EndColorPercent = CSng(100)
            Else
                _EndColorPercent = Value
            End If
            RaiseEvent VSliderBackgroundScalePropertyChanged()
        End Set
    End Property

    Private _BackgroundScale As Boolean
    <System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("BackgroundScaleProperty") _
    >
    Public Property BackgroundScale() As Boolean
        Get
            Return _BackgroundScale
        End Get
        Set(ByVal Value As Boolean)
            ' Only the flag changes; the colors, percents and width are kept, so they still hold
            ' their values when the flag is turned back on.
            _BackgroundScale = Value
            RaiseEvent VSliderBackgroundScalePropertyChanged()
        End Set
    End Property

    ''
    '' The width of the scale on which is applied the color
    ''
    Private _BackgroundScaleWidth As Short
    <System.ComponentModel.EditorAttribute(GetType(VSliderBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)) _
, System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("BackgroundScaleWidth") _
    >
    Public Property BackgroundScaleWidth() As Short
        Get
            Return _BackgroundScaleWidth
        End Get
        Set(ByVal Value As Short)
            ' No range check: zero or negative widths are stored as given.
            _BackgroundScaleWidth = Value
            RaiseEvent VSliderBackgroundScalePropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' Order is flag, width, middle color, middle percent, start color, end color, end percent;
    ''' colors use Color.ToString, which gives text such as "Color [Red]".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0},{1},{2},{3},{4},{5},{6}", _
                             _BackgroundScale.ToString, _
                              _BackgroundScaleWidth.ToString, _
                              _MiddleColor.ToString, _
                              _MiddleColorPercent.ToString, _
                              _StartColor.ToString, _
                              _EndColor.ToString, _
                              _EndColorPercent.ToString)
    End Function

End Class


End Namespace
