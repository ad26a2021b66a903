Imports System.Security.Permissions
Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Drawing

Namespace DraleVik
    ''' <summary>
    ''' Gradient settings for the slider's background scale. The event carries no property name, so
    ''' a listener cannot tell which value changed. The parent forwards every change as
    ''' "BackgroundScale".
    ''' </summary>
    <TypeConverter(GetType(HSliderBackgroundScaleTypeConverter))> Public Class HSliderBackgroundScale
        ''' <summary>
        ''' Handlers receive no arguments, neither sender nor property name, so one handler attached
        ''' to several instances cannot tell which instance raised the event.
        ''' </summary>
        Public Delegate Sub HSliderBackgroundScalePropertyChangedEventHandler()

        ''' <summary>
        ''' Until a setter runs, each color field holds Color.Empty, each percent holds 0, the flag
        ''' holds False and the width holds 0, because these are the defaults of their types.
        ''' </summary>
        Private _Start_Color As Color
        Private _Middle_Color As Color
        Private _Middle_Color_Percent As Single
        Private _End_Color As Color
        Private _End_Color_Percent As Single
        Private _Background_Scale As Boolean
        Private _Background_Scale_Width As Short

        ''' <summary>
        ''' Every setter raises this after writing its field, so a handler that reads the properties
        ''' back sees the new value. With no subscribers, RaiseEvent does nothing.
        ''' </summary>
        Public Event HSliderBackgroundScalePropertyChanged As HSliderBackgroundScalePropertyChangedEventHandler

        ''' <summary>
        ''' NotifyParentPropertyAttribute(True) makes the property grid refresh the parent slider
        ''' property when this sub-value is edited, and the Editor attribute makes the grid use
        ''' HSliderColorEditor for the value.
        ''' </summary>
        <NotifyParentPropertyAttribute(True), _
        Editor(GetType(HSliderColorEditor), _
        GetType(System.Drawing.Design.UITypeEditor)), _
        HSlider.DescriptionAttribute("StartColor")> _
        Public Property StartColor() As Color
            Get
                Return _Start_Color
            End Get
            Set(ByVal Value As Color)
                _Start_Color = Value
                ' Raised even when the new color equals the old one.
                RaiseEvent HSliderBackgroundScalePropertyChanged()
            End Set
        End Property

        ''' <summary>
        ''' Carries the same attributes as StartColor, so the grid edits and refreshes it in the
        ''' same way.
        ''' </summary>
        <NotifyParentPropertyAttribute(True), _
        Editor(GetType(HSliderColorEditor), _
        GetType(System.Drawing.Design.UITypeEditor)), _
        HSlider.DescriptionAttribute("MiddleColor")> _
        Public Property MiddleColor() As Color
            Get
                Return _Middle_Color
            End Get
            Set(ByVal Value As Color)
                _Middle_Color = Value
                RaiseEvent HSliderBackgroundScalePropertyChanged()
            End Set
        End Property

        ''' <summary>
        ''' Uses the same editor type as EndColorPercent and BackgroundScaleWidth, although the
        ''' value here is a Single.
        ''' </summary>
        <NotifyParentPropertyAttribute(True), _
        Editor(GetType(HSliderBorderWidthEditor), _
        GetType(System.Drawing.Design.UITypeEditor)), _
        HSlider.DescriptionAttribute("MiddleColorPercent")> _
        Public Property MiddleColorPercent() As Single
            Get
                Return _Middle_Color_Percent
            End Get
            Set(ByVal Value As Single)
                ' Clamped to 0-100: -5 is stored as 0 and 130 as 100. NaN fails both tests and is
                ' stored as is. Nothing orders this percent against EndColorPercent.
                If Value < 0.0 Then
                    ' The lower bound applies before the event, so listeners never see the
                    ' out-of-range input.
                    _Middle_Color_Percent = 0.0
                ElseIf Value > 100.0 Then
                    _Middle_Color_Percent = 100.0
                Else
                    _Middle_Color_Percent = Value
                End If
                RaiseEvent HSliderBackgroundScalePropertyChanged()
            End Set
        End Property

        ''' <summary>
        ''' EndColor is the last of the three gradient colors. It has no stored ordering against
        ''' StartColor or MiddleColor.
        ''' </summary>
        <NotifyParentPropertyAttribute(True), _
        Editor(GetType(HSliderColorEditor), _
        GetType(System.Drawing.Design.UITypeEditor)), _
        HSlider.DescriptionAttribute("EndColor")> _
        Public Property EndColor() As Color
            Get
                Return _End_Color
            End Get
            Set(ByVal Value As Color)
                _End_Color = Value
                RaiseEvent HSliderBackgroundScalePropertyChanged()
            End Set
        End Property
        <NotifyParentPropertyAttribute(True), _
        Editor(GetType(HSliderBorderWidthEditor), _
        GetType(System.Drawing.Design.UITypeEditor)), _
        HSlider.DescriptionAttribute("EndColorPercent")> _
        Public Property EndColorPercent() As Single
            Get
                Return _End_Color_Percent
            End Get
            Set(ByVal Value As Single)
                ' Same 0-100 clamp as MiddleColorPercent, applied on its own. For example, End =
                ' 30 with Middle = 60 is accepted.
                If Value < 0.0 Then
                    _End_Color_Percent = 0.0
                ElseIf Value > 100.0 Then
                    ' An input of exactly 100 takes the Else branch and is stored unchanged, with
                    ' the same result as the clamp.
                    _End_Color_Percent = 100.0
                Else
                    _End_Color_Percent = Value
                End If
                RaiseEvent HSliderBackgroundScalePropertyChanged()
            End Set
        End Property
        ''' <summary>
        ''' There is no Editor attribute here, so the grid falls back to its default Boolean
        ''' editing.
        ''' </summary>
        <NotifyParentPropertyAttribute(True), _
        HSlider.DescriptionAttribute("BackgroundScaleProperty")> _
        Public Property BackgroundScale() As Boolean
            Get
                Return _Background_Scale
            End Get
            Set(ByVal Value As Boolean)
                _Background_Scale = Value
                RaiseEvent HSliderBackgroundScalePropertyChanged()
            End Set
        End Property
        ''' <summary>
        ''' A Short with no clamp, unlike the two percents. A negative width such as -3 is stored
        ''' and reported as given.
        ''' </summary>
        <NotifyParentPropertyAttribute(True), _
        Editor(GetType(HSliderBorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        HSlider.DescriptionAttribute("BackgroundScaleWidth")> _
        Public Property BackgroundScaleWidth() As Short
            Get
                Return _Background_Scale_Width
            End Get
            Set(ByVal Value As Short)
                _Background_Scale_Width = Value
                ' The event still fires when the width is unchanged, as in the other setters.
                RaiseEvent HSliderBackgroundScalePropertyChanged()
            End Set
        End Property

        ''' <summary>
        ''' For example, with True, 4, Red, 50, Blue, Green and 100, this gives "True,4,Color
        ''' [Red],50,Color [Blue],Color [Green],100". Color.ToString writes unnamed colors as "Color
        ''' [A=.., R=.., G=.., B=..]", which contains commas of its own. Single.ToString follows the
        ''' current culture, so 12.5 may appear as "12,5".
        ''' </summary>
        Public Overrides Function ToString() As String
            ' Order: BackgroundScale, BackgroundScaleWidth, MiddleColor, MiddleColorPercent,
            ' StartColor, EndColor, EndColorPercent. Any reader of this string must use the same
            ' order.
            Return String.Format("{0},{1},{2},{3},{4},{5},{6}", _
                _Background_Scale.ToString, _
                _Background_Scale_Width.ToString, _
                _Middle_Color.ToString, _
                _Middle_Color_Percent.ToString, _
                _Start_Color.ToString, _
                _End_Color.ToString, _
                _End_Color_Percent.ToString)
        End Function

    End Class
End Namespace
