Imports System.ComponentModel

Namespace DraleVik

'Tank: the HSlider classes and the shared KeyInput under the Tank prefix, each relaying its event
'under the name Tank handles.

''' <summary>
''' Tank's key settings: the shared KeyInput. The increment key comes first, so Tank's default
''' (Keys.Up, Keys.Down) steps up with Up.
''' </summary>
Public Class TankKeyInput
    Inherits KeyInput
    Public Sub New(ByVal Increment As Single, ByVal KeyIncrement As Keys, ByVal KeyDecrement As Keys, ByVal KeyInput As Boolean)
        MyBase.New(Increment, KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class

''' <summary>
''' HSlider's scale settings; ScalePositions Left, Right and Both are its aliases for the sides of
''' an upright bar, and OffsetFromGlass is OffsetFromBar.
''' </summary>
Public Class TankScaleMeasurement
    Inherits HSliderScaleMeasurement
    Public Event TankScaleMeasurementPropertyChanged(ByVal str As String)
    Public Sub New(ByVal Formato As String, ByVal Offset_From_Glass As Short, ByVal Scale_Position As ScalePositions, ByVal Unita As String)
        MyBase.New(Formato, Offset_From_Glass, Scale_Position, Unita)
    End Sub
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property OffsetFromGlass() As Short
        Get
            Return OffsetFromBar
        End Get
        Set(ByVal value As Short)
            OffsetFromBar = value
        End Set
    End Property
    Private Sub Relay(ByVal str As String) Handles MyBase.HSliderScaleMeasurementPropertyChanged
        RaiseEvent TankScaleMeasurementPropertyChanged(str)
    End Sub
End Class

Public Class TankDivisions
    Inherits HSliderDivisions
    Public Event TankDivisionsPropertyChanged()
    Private Sub Relay() Handles MyBase.HSliderDivisionsPropertyChanged
        RaiseEvent TankDivisionsPropertyChanged()
    End Sub
End Class

Public Class TankColorEditor
    Inherits HSliderColorEditor
End Class

Class TankBorderWidthEditor
    Inherits HSliderBorderWidthEditor
End Class

Public Class TankAppearanceTypeConverter
    Inherits HSliderAppearanceTypeConverter
End Class

Public Class TankBackgroundScaleTypeConverter
    Inherits HSliderBackgroundScaleTypeConverter
End Class

''' <summary>
''' Not HSliderValuesTypeConverter, which lists HSliderValues' properties whatever the object.
''' </summary>
Public Class TankValuesTypeConverter
    Inherits ExpandableObjectConverter
End Class

End Namespace
