Imports System.ComponentModel

Namespace DraleVik

''' <summary>
''' Option-class converters the H sliders name: they expand the object in the grid, as the
''' framework's ExpandableObjectConverter does.
''' </summary>
Public Class HSliderAppearanceTypeConverter
    Inherits ExpandableObjectConverter
End Class

Public Class HSliderBackgroundScaleTypeConverter
    Inherits ExpandableObjectConverter
End Class

''' <summary>
''' HSlider's key settings under the slider's own name: the shared KeyInput.
''' </summary>
Public Class HSliderKeyInput
    Inherits KeyInput
    Public Sub New(ByVal Increment As Single, ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, ByVal KeyInput As Boolean)
        MyBase.New(Increment, KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class

'VSlider: the H classes under the V prefix, each relaying its event under the name VSlider handles.

Public Class VSliderKeyInput
    Inherits KeyInput
    Public Sub New(ByVal Increment As Single, ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, ByVal KeyInput As Boolean)
        MyBase.New(Increment, KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class

Public Class VSliderScaleMeasurement
    Inherits HSliderScaleMeasurement
    Public Event VSliderScaleMeasurementPropertyChanged(ByVal str As String)
    Public Sub New(ByVal Formato As String, ByVal Offset_From_Glass As Short, ByVal Scale_Position As ScalePositions, ByVal Unita As String)
        MyBase.New(Formato, Offset_From_Glass, Scale_Position, Unita)
    End Sub
    Private Sub Relay(ByVal str As String) Handles MyBase.HSliderScaleMeasurementPropertyChanged
        RaiseEvent VSliderScaleMeasurementPropertyChanged(str)
    End Sub
End Class

Public Class VSliderDivisions
    Inherits HSliderDivisions
    Public Event VSliderDivisionsPropertyChanged()
    Private Sub Relay() Handles MyBase.HSliderDivisionsPropertyChanged
        RaiseEvent VSliderDivisionsPropertyChanged()
    End Sub
End Class

Public Class VSliderCursor
    Inherits HSliderCursor
    Public Event VSliderCursorPropertyChanged(ByVal str As String)
    Private Sub Relay(ByVal str As String) Handles MyBase.HSliderCursorPropertyChanged
        RaiseEvent VSliderCursorPropertyChanged(str)
    End Sub
End Class

Public Class VSliderColorEditor
    Inherits HSliderColorEditor
End Class

Class VSliderBorderWidthEditor
    Inherits HSliderBorderWidthEditor
End Class

Class ValuesEditorVSlider
    Inherits ValuesEditorHSlider
End Class

Public Class VSliderAppearanceTypeConverter
    Inherits HSliderAppearanceTypeConverter
End Class

Public Class VSliderBackgroundScaleTypeConverter
    Inherits HSliderBackgroundScaleTypeConverter
End Class

''' <summary>
''' Not HSliderValuesTypeConverter, which lists HSliderValues' properties whatever the object.
''' </summary>
Public Class VSliderValuesTypeConverter
    Inherits ExpandableObjectConverter
End Class

End Namespace
