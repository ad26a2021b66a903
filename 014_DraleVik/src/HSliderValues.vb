' Holds the numeric state of a horizontal slider: the range bounds, the current value, a text form
' of the value and a tooltip switch. The Max and Min setters keep Max above Min by forcing a
' 100-unit gap when one bound would meet or cross the other. The Value setter clamps into the
' current range, but changing a bound later does not re-clamp Value, so bounds should be set
' before the value. Every setter except ValueInString's raises HSliderValuesPropertyChanged with
' the property's name.
Imports System.Security.Permissions
Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms

Namespace DraleVik
    <TypeConverter(GetType(HSliderValuesTypeConverter))> Public Class HSliderValues
        Public Delegate Sub HSliderValuesPropertyChangedEventHandler(ByVal str As String)

        Private _RangeMax As Single
        Private _RangeMin As Single
        Private _Value As Single
        Private _ValueInString As String
        Private _ToolTip As Boolean

        Public Event HSliderValuesPropertyChanged As HSliderValuesPropertyChangedEventHandler


        <Editor(GetType(ValuesEditorHSlider), _
     GetType(System.Drawing.Design.UITypeEditor)), _
     EditorBrowsable(EditorBrowsableState.Always), _
     BindableAttribute(True), _
     NotifyParentProperty(True), _
     HSlider.DescriptionAttribute("TankMax")> _
        Public Property Max() As Single
            Get
                Return _RangeMax
            End Get
            Set(ByVal Value As Single)
                ' Example: with Min 0, setting Max to 0 or -5 gives Max 100, while 40 is stored as
                ' is. An existing Value of 80 stays 80 after Max becomes 40.
                If Value <= _RangeMin Then
                    _RangeMax = _RangeMin + 100
                Else
                    _RangeMax = Value
                End If
                RaiseEvent HSliderValuesPropertyChanged("Max")

            End Set
        End Property

        <EditorBrowsable(EditorBrowsableState.Always), _
         Editor(GetType(ValuesEditorHSlider), _
         GetType(System.Drawing.Design.UITypeEditor)), _
         BindableAttribute(True), _
         NotifyParentProperty(True), _
         HSlider.DescriptionAttribute("TankMin")> _
        Public Property Min() As Single
            Get
                Return _RangeMin
            End Get
            Set(ByVal Value As Single)
                ' Example: with Max 50, setting Min to 70 gives Min -50, while 10 is stored as is;
                ' as with Max, the current Value is left untouched.
                If Value >= _RangeMax Then
                    _RangeMin = _RangeMax - 100
                Else
                    _RangeMin = Value
                End If
                RaiseEvent HSliderValuesPropertyChanged("Min")

            End Set
        End Property


        <Editor(GetType(ValuesEditorHSlider), _
         GetType(System.Drawing.Design.UITypeEditor)), _
         BindableAttribute(True), _
         NotifyParentProperty(True), _
         EditorBrowsable(EditorBrowsableState.Always), _
         HSlider.DescriptionAttribute("TankValue")> _
        Public Property Value() As Single
            Get
                Return _Value
            End Get

            Set(ByVal Value_ As Single)
                ' Example: with range 0 to 100, 150 becomes 100 and -3 becomes 0. If Min exceeds
                ' Max, as the constructor allows, the second test wins for values above Max and
                ' gives Max; any other value ends at Min.
                _Value = Value_
                If Value_ < _RangeMin Then
                    _Value = _RangeMin
                End If

                If Value_ > _RangeMax Then
                    _Value = _RangeMax
                End If
                RaiseEvent HSliderValuesPropertyChanged("Value")

            End Set
        End Property

        <BindableAttribute(True), _
         NotifyParentProperty(True), _
         EditorBrowsable(EditorBrowsableState.Always), _
         HSlider.DescriptionAttribute("TankValueInString")> _
        Public Property ValueInString() As String
            Get
                Return _ValueInString
            End Get

            Set(ByVal Value_ As String)
                ' Stored without raising the change event, and nothing here updates it when Value
                ' changes.
                _ValueInString = Value_
            End Set
        End Property

        <NotifyParentProperty(True), _
         HSlider.DescriptionAttribute("Tooltip")> _
        Public Property Tooltip() As Boolean
            Get
                Return _ToolTip
            End Get
            Set(ByVal Value_ As Boolean)
                _ToolTip = Value_
                RaiseEvent HSliderValuesPropertyChanged("Tooltip")
            End Set
        End Property

        ''' <summary>
        ''' Order is Max, Min, Tooltip, Value in their default text forms, and ValueInString is left
        ''' out. Example: range 0 to 100, tooltip on and value 25 give "100,0,True,25".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("{0},{1},{2},{3}", _
            _RangeMax.ToString, _
            _RangeMin.ToString, _
            _ToolTip.ToString, _
            _Value.ToString)
        End Function


        ''' <summary>
        ''' Arguments bypass the setters' rules, so Mn above Mx or Vlr outside the range is kept as
        ''' given, and no event is raised.
        ''' </summary>
        Public Sub New(ByVal Mx As Single, _
        ByVal Mn As Single, _
        ByVal Tltp As Boolean, _
        ByVal Vlr As Single)
            _RangeMax = Mx
            _RangeMin = Mn
            _ToolTip = Tltp
            _Value = Vlr
        End Sub



    End Class
End Namespace
