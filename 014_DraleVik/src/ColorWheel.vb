Option Explicit On
Option Strict Off

Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Hue/saturation wheel and brightness strip painted by SetColor on its own surface. Not a
''' control: SetColor forwards its mouse points, MouseUp and Paint graphics.
''' </summary>
Friend Class ColorWheel

    Public alpha As Byte = 255
    Public Event ColorChanged(ByVal sender As Object, ByVal e As ColorChangedEventArgs)

    Private Enum DragMode
        None
        Wheel
        Strip
    End Enum

    Private Shared ReadOnly NoPoint As New Point(Integer.MinValue, Integer.MinValue)
    Private colorRect As Rectangle
    Private brightnessRect As Rectangle
    Private centre As PointF
    Private radius As Single
    Private curRgb As New ColorHandler.RGB(0, 0, 0)
    Private curHsv As New ColorHandler.HSV(0, 0, 0)
    Private drag As DragMode = DragMode.None
    ' Last point handed to Draw. A repaint with this same point and no drag in progress (the
    ' "None" repaint after MouseUp) only paints; it never starts a new pick.
    Private lastPoint As Point = NoPoint
    Private wheelBitmap As Bitmap
    Private wheelValue As Integer = -1

    Public Sub New(ByVal colorRect As Rectangle, ByVal brightnessRect As Rectangle)
        Me.colorRect = colorRect
        Me.brightnessRect = brightnessRect
        radius = (Math.Min(colorRect.Width, colorRect.Height) - 1) / 2.0F - 1
        centre = New PointF(colorRect.X + (colorRect.Width - 1) / 2.0F, colorRect.Y + (colorRect.Height - 1) / 2.0F)
    End Sub

    Public ReadOnly Property Color() As Color
        Get
            Return System.Drawing.Color.FromArgb(alpha, curRgb.Red, curRgb.Green, curRgb.Blue)
        End Get
    End Property

    Public Sub SetMouseUp()
        drag = DragMode.None
    End Sub

    Public Sub Draw(ByVal g As Graphics, ByVal mousePoint As Point)
        If drag = DragMode.None AndAlso mousePoint <> lastPoint Then
            Dim dx As Double = mousePoint.X - centre.X, dy As Double = centre.Y - mousePoint.Y
            If Math.Sqrt(dx * dx + dy * dy) <= radius Then
                drag = DragMode.Wheel
            ElseIf brightnessRect.Contains(mousePoint) Then
                drag = DragMode.Strip
            End If
        End If
        lastPoint = mousePoint
        Select Case drag
            Case DragMode.Wheel
                Dim dx As Double = mousePoint.X - centre.X, dy As Double = centre.Y - mousePoint.Y
                Dim dist As Double = Math.Min(Math.Sqrt(dx * dx + dy * dy), radius)
                SetHsv(New ColorHandler.HSV(HueAt(dx, dy), CInt(Math.Round(dist / radius * 255)), curHsv.Value))
            Case DragMode.Strip
                Dim y As Integer = Math.Max(brightnessRect.Top, Math.Min(brightnessRect.Bottom - 1, mousePoint.Y))
                Dim v As Double = 255.0 * (brightnessRect.Bottom - 1 - y) / Math.Max(1, brightnessRect.Height - 1)
                SetHsv(New ColorHandler.HSV(curHsv.Hue, curHsv.Saturation, CInt(Math.Round(v))))
        End Select
        ' A click's paint can come after its MouseUp: the pick stands, but no drag goes on.
        If Control.MouseButtons = MouseButtons.None Then drag = DragMode.None
        PaintAll(g)
    End Sub

    Public Sub Draw(ByVal g As Graphics, ByVal rgb As ColorHandler.RGB)
        ' The RGB is kept exactly, so the event hands the sliders back their own values.
        Dim c As New ColorHandler.RGB(ColorHandler.Clamp(rgb.Red), ColorHandler.Clamp(rgb.Green), ColorHandler.Clamp(rgb.Blue))
        If Not c.Equals(curRgb) Then
            curRgb = c
            curHsv = ColorHandler.RGBtoHSV(c)
            lastPoint = NoPoint
            RaiseEvent ColorChanged(Me, New ColorChangedEventArgs(curRgb, curHsv))
        End If
        PaintAll(g)
    End Sub

    Private Sub SetHsv(ByVal hsv As ColorHandler.HSV)
        If hsv.Equals(curHsv) Then Return
        curHsv = hsv
        curRgb = ColorHandler.HSVtoRGB(hsv)
        RaiseEvent ColorChanged(Me, New ColorChangedEventArgs(curRgb, curHsv))
    End Sub

    ' Angle counter-clockwise from the right (screen y points down, so callers pass dy upwards).
    Private Shared Function HueAt(ByVal dx As Double, ByVal dy As Double) As Integer
        Return CInt(Math.Round(Math.Atan2(dy, dx) * 180 / Math.PI + 360)) Mod 360
    End Function

    Private Sub PaintAll(ByVal g As Graphics)
        If wheelBitmap Is Nothing OrElse wheelValue <> curHsv.Value Then BuildWheel()
        g.DrawImage(wheelBitmap, colorRect)

        Dim top As ColorHandler.RGB = ColorHandler.HSVtoRGB(New ColorHandler.HSV(curHsv.Hue, curHsv.Saturation, 255))
        ' The brush rectangle is one pixel larger each way so the gradient does not wrap at the edges.
        Dim brushRect As New Rectangle(brightnessRect.X, brightnessRect.Y - 1, brightnessRect.Width, brightnessRect.Height + 2)
        Using br As New LinearGradientBrush(brushRect, System.Drawing.Color.FromArgb(top.Red, top.Green, top.Blue), System.Drawing.Color.Black, LinearGradientMode.Vertical)
            g.FillRectangle(br, brightnessRect)
        End Using

        Dim angle As Double = curHsv.Hue * Math.PI / 180
        Dim r As Double = curHsv.Saturation / 255.0 * radius
        Dim wx As Single = CSng(centre.X + r * Math.Cos(angle)), wy As Single = CSng(centre.Y - r * Math.Sin(angle))
        Dim sy As Single = CSng(brightnessRect.Bottom - 1 - curHsv.Value / 255.0 * (brightnessRect.Height - 1))
        Using black As New Pen(System.Drawing.Color.Black), white As New Pen(System.Drawing.Color.White)
            g.DrawEllipse(black, wx - 4, wy - 4, 8, 8)
            g.DrawEllipse(white, wx - 3, wy - 3, 6, 6)
            g.DrawRectangle(black, brightnessRect.X - 2, sy - 2, brightnessRect.Width + 3, 4)
            g.DrawRectangle(white, brightnessRect.X - 1, sy - 1, brightnessRect.Width + 1, 2)
        End Using
    End Sub

    ''' <summary>
    ''' Renders the disc at the current brightness into a cached bitmap; outside the circle stays
    ''' transparent and the rim is softened over one pixel.
    ''' </summary>
    Private Sub BuildWheel()
        Dim w As Integer = Math.Max(1, colorRect.Width), h As Integer = Math.Max(1, colorRect.Height)
        Dim px(w * h - 1) As Integer
        Dim cx As Double = centre.X - colorRect.X, cy As Double = centre.Y - colorRect.Y
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                Dim dx As Double = x - cx, dy As Double = cy - y
                Dim d As Double = Math.Sqrt(dx * dx + dy * dy)
                Dim edge As Double = radius + 0.5 - d
                If edge > 0 Then
                    Dim s As Integer = CInt(Math.Min(255, Math.Round(d / radius * 255)))
                    Dim c As ColorHandler.RGB = ColorHandler.HSVtoRGB(New ColorHandler.HSV(HueAt(dx, dy), s, curHsv.Value))
                    px(y * w + x) = System.Drawing.Color.FromArgb(CInt(Math.Min(1, edge) * 255), c.Red, c.Green, c.Blue).ToArgb()
                End If
            Next
        Next
        If wheelBitmap IsNot Nothing Then wheelBitmap.Dispose()
        wheelBitmap = New Bitmap(w, h, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim data As System.Drawing.Imaging.BitmapData = wheelBitmap.LockBits(New Rectangle(0, 0, w, h), _
            System.Drawing.Imaging.ImageLockMode.WriteOnly, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        System.Runtime.InteropServices.Marshal.Copy(px, 0, data.Scan0, px.Length)
        wheelBitmap.UnlockBits(data)
        wheelValue = curHsv.Value
    End Sub
End Class
End Namespace
