Option Explicit On
Option Strict Off

Namespace DraleVik
''' <summary>
''' Colour types and conversions shared by ColorWheel, SetColor and ColorChangedEventArgs.
''' </summary>
Public Class ColorHandler

    Public Structure RGB
        Public Red As Integer
        Public Green As Integer
        Public Blue As Integer

        Public Sub New(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
            Red = r
            Green = g
            Blue = b
        End Sub
    End Structure

    ' Hue in degrees 0..359 (0 = red, counter-clockwise on the wheel); Saturation and Value 0..255.
    Public Structure HSV
        Public Hue As Integer
        Public Saturation As Integer
        Public Value As Integer

        Public Sub New(ByVal h As Integer, ByVal s As Integer, ByVal v As Integer)
            Hue = h
            Saturation = s
            Value = v
        End Sub
    End Structure

    Public Shared Function RGBtoHSV(ByVal c As RGB) As HSV
        Dim r As Double = Clamp(c.Red) / 255.0, g As Double = Clamp(c.Green) / 255.0, b As Double = Clamp(c.Blue) / 255.0
        Dim max As Double = Math.Max(r, Math.Max(g, b))
        Dim delta As Double = max - Math.Min(r, Math.Min(g, b))
        Dim h As Double = 0
        If delta > 0 Then
            If max = r Then
                h = 60 * ((g - b) / delta)
            ElseIf max = g Then
                h = 60 * ((b - r) / delta + 2)
            Else
                h = 60 * ((r - g) / delta + 4)
            End If
            If h < 0 Then h += 360
        End If
        Dim s As Double = If(max = 0, 0, delta / max)
        Return New HSV(CInt(Math.Round(h)) Mod 360, CInt(Math.Round(s * 255)), CInt(Math.Round(max * 255)))
    End Function

    Public Shared Function HSVtoRGB(ByVal c As HSV) As RGB
        Dim s As Double = Clamp(c.Saturation) / 255.0, v As Double = Clamp(c.Value) / 255.0
        Dim h As Double = (((c.Hue Mod 360) + 360) Mod 360) / 60.0
        Dim i As Integer = CInt(Math.Floor(h)) Mod 6
        Dim f As Double = h - Math.Floor(h)
        Dim p As Double = v * (1 - s), q As Double = v * (1 - s * f), t As Double = v * (1 - s * (1 - f))
        Dim r As Double, g As Double, b As Double
        Select Case i
            Case 0 : r = v : g = t : b = p
            Case 1 : r = q : g = v : b = p
            Case 2 : r = p : g = v : b = t
            Case 3 : r = p : g = q : b = v
            Case 4 : r = t : g = p : b = v
            Case Else : r = v : g = p : b = q
        End Select
        Return New RGB(CInt(Math.Round(r * 255)), CInt(Math.Round(g * 255)), CInt(Math.Round(b * 255)))
    End Function

    Friend Shared Function Clamp(ByVal n As Integer) As Integer
        Return Math.Max(0, Math.Min(255, n))
    End Function
End Class
End Namespace
