Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' Horizontal rocker switch: VSwitch turned a quarter turn anticlockwise, with all of its
''' properties, keys and events. A click in the left half turns it off and a click in the right half
''' turns it on.
''' </summary>
<Designer(GetType(HSwitchControlDesigner))> _
<ToolboxItem(True)> _
Public Class HSwitch
    Inherits VSwitch

    Public Sub New()
        MyBase.New()
        NomeControllo = "HSwitch"
        Orizzontale = True
        Size = New Size(Height, Width)
        ' The options VSwitch made, under HSwitch's own option types.
        Dim c As VSwitchColorOptions = SwitchColorProperties
        SwitchColorProperties = New SwitchColorOptions(c.BorderColor, c.BorderFillColor, c.ShadowDarkColor, _
                        c.ShadowLightColor, c.FlatPartLightColor, c.FlatPartShadowColor, c.LightColor)
        Dim t As TextOptionsVS = TextProperties
        TextProperties = New TextOptionsHS(t.ONStringColor, t.OFFStringColor, t.ONString, t.OFFString, t.TextFont)
    End Sub
End Class

<TypeConverter(GetType(SwitchColorOptionsTypeConverter))> _
Public Class SwitchColorOptions
    Inherits VSwitchColorOptions
    Public Sub New(ByVal BorderColor As Color, ByVal BorderFillColor As Color, ByVal ShadowDarkColor As Color, _
                   ByVal ShadowLightColor As Color, ByVal FlatPartLightColor As Color, _
                   ByVal FlatPartShadowColor As Color, ByVal LightColor As Color)
        MyBase.New(BorderColor, BorderFillColor, ShadowDarkColor, ShadowLightColor, FlatPartLightColor, FlatPartShadowColor, LightColor)
    End Sub
End Class

<TypeConverter(GetType(TextOptionsHSTypeConverter))> _
Public Class TextOptionsHS
    Inherits TextOptionsVS
    Public Sub New(ByVal ONStringColor As Color, ByVal OFFStringColor As Color, ByVal ONString As String, _
                   ByVal OFFString As String, ByVal TextFont As Font)
        MyBase.New(ONStringColor, OFFStringColor, ONString, OFFString, TextFont)
    End Sub
End Class
End Namespace
