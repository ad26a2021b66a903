' Holds a slider's numeric range and current value together with a tooltip flag and a free text
' field. The Max and Min setters keep the range non-empty by moving a rejected bound 100 away from
' the other one, and the Value setter clamps into the current range, so Min and Max should be set
' before Value. Changes raise VSliderValuesPropertyChanged with the property's name, except for
' ValueInString, which raises nothing.
Namespace DraleVik

<System.ComponentModel.TypeConverter(GetType(VSliderValuesTypeConverter))> _
Public Class VSliderValues
    Public Event VSliderValuesPropertyChanged(ByVal str As String)

    Private _Tank_Max As Single
    <System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("TankMax") _
    , System.ComponentModel.Editor(GetType(ValuesEditorVSlider), GetType(System.Drawing.Design.UITypeEditor)) _
    , System.ComponentModel.BindableAttribute(True) _
    , System.ComponentModel.EditorBrowsableAttribute(ComponentModel.EditorBrowsableState.Always) _
    >
    Public Property Max() As Single
        Get
            Return _Tank_Max
        End Get
        Set(ByVal Value As Single)
            ' A Max not above Min is replaced by Min + 100: with Min 0, setting Max to -20 or to 0
            ' gives Max 100.
            If Value <= _Tank_Min Then
                _Tank_Max = _Tank_Min + 100
            Else
                _Tank_Max = Value
            End If
            RaiseEvent VSliderValuesPropertyChanged("Max")
        End Set
    End Property

    Private _Tank_Min As Single
    <System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("TankMin") _
    , System.ComponentModel.Editor(GetType(ValuesEditorVSlider), GetType(System.Drawing.Design.UITypeEditor)) _
    , System.ComponentModel.BindableAttribute(True) _
    , System.ComponentModel.EditorBrowsableAttribute(ComponentModel.EditorBrowsableState.Always) _
    >
    Public Property Min() As Single
        Get
            Return _Tank_Min
        End Get
        Set(ByVal Value As Single)
            ' Mirror of the Max rule: with Max 50, setting Min to 80 gives Min -50. Neither bound
            ' setter re-clamps Value, so Value can lie outside a narrowed range until it is set
            ' again.
            If Value >= _Tank_Max Then
                _Tank_Min = _Tank_Max - 100
            Else
                _Tank_Min = Value
            End If
            RaiseEvent VSliderValuesPropertyChanged("Min")
        End Set
    End Property


    Private _Tank_Value As Single
    <System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("TankValue") _
    , System.ComponentModel.Editor(GetType(ValuesEditorVSlider), GetType(System.Drawing.Design.UITypeEditor)) _
    , System.ComponentModel.BindableAttribute(True) _
    , System.ComponentModel.EditorBrowsableAttribute(ComponentModel.EditorBrowsableState.Always) _
    >
     Public Property Value() As Single
        Get
            Return _Tank_Value
        End Get
        Set(ByVal Value As Single)
            ' Clamps into Min..Max: with Min 0 and Max 100, 130 becomes 100 and -5 becomes 0. Both
            ' checks test the incoming value and the Max check runs last, so if Min exceeds Max,
            ' an in-between value ends as Max; with Min 10, Max 5, setting 7 gives 5.
            _Tank_Value = Value
            If Value < _Tank_Min Then
                _Tank_Value = _Tank_Min
            End If
            If Value > _Tank_Max Then
                _Tank_Value = _Tank_Max
            End If
            RaiseEvent VSliderValuesPropertyChanged("Value")
        End Set
    End Property

    Private _ValueInString As String

    <System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("TankValueInString") _
    , System.ComponentModel.BindableAttribute(True) _
    , System.ComponentModel.EditorBrowsableAttribute(ComponentModel.EditorBrowsableState.Always) _
    >
     Public Property ValueInString() As String
        Get
            Return _ValueInString
        End Get
        Set(ByVal Value As String)
            ' Stored without raising an event and with no link to Value; nothing here keeps the
            ' text in step with the number.
            _ValueInString = Value
        End Set
    End Property


    Private _Tooltip As Boolean

    <System.ComponentModel.NotifyParentProperty(True) _
    , VSlider.Description("Tooltip") _
    >
    Public Property Tooltip() As Boolean
        Get
            Return _Tooltip
        End Get
        Set(ByVal Value As Boolean)
            _Tooltip = Value
            RaiseEvent VSliderValuesPropertyChanged("Tooltip")
        End Set
    End Property

    ''' <summary>
    ''' Order is Max, Min, Tooltip, Value; ValueInString is not included.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0},{1},{2},{3}", _Tank_Max.ToString, _
                             _Tank_Min.ToString, _
                             _Tooltip.ToString, _
                             _Tank_Value.ToString)
    End Function


    ''' <summary>
    ''' Fields are written directly, so the setter rules do not apply: Mn may be at or above Mx, Vlr
    ''' may lie outside the range, and no event is raised.
    ''' </summary>
    Sub New(ByVal Mx As Single, ByVal Mn As Single, ByVal Tltp As Boolean, ByVal Vlr As Single)
        _Tank_Max = Mx
        _Tank_Min = Mn
        _Tooltip = Tltp
        _Tank_Value = Vlr
    End Sub

End Class

End Namespace
