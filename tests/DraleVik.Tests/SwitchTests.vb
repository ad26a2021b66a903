Imports System.Reflection
Imports DraleVik
Imports Demo_Switch_Toggle_VB
Imports Xunit

Public Class SwitchTests

    Private Class Catcher
        Public Got As New List(Of DraleVik.ControlEventArgs)
        Public Sub Add(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs)
            Got.Add(e)
        End Sub
    End Class

    Private Shared Function Listen(ByVal c As Control) As List(Of DraleVik.ControlEventArgs)
        Dim k As New Catcher
        Dim ev As EventInfo = c.GetType().GetEvent("ValueChanged")
        ev.AddEventHandler(c, [Delegate].CreateDelegate(ev.EventHandlerType, k, "Add"))
        Return k.Got
    End Function

    Private Shared Sub Raise(ByVal c As Object, ByVal name As String, ByVal e As EventArgs)
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    Private Shared Sub Press(ByVal c As Control, ByVal x As Double, ByVal y As Double)
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, CInt(x * c.Width), CInt(y * c.Height), 0))
    End Sub

    Private Shared Function Shot(ByVal c As Control) As Bitmap
        Shot = New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(Shot, New Rectangle(0, 0, c.Width, c.Height))
    End Function

    <Fact>
    Public Sub EachSwitchFlipsByAClickOnTheOtherHalfAndByItsKeyAndTellsTheInput()
        Using form As New frmDemoSwitchToggle()
            form.Show()
            Application.DoEvents()
            ' Name and whether the on half is the right one (else the bottom one); all start off. A click
            ' on the half that matches the state changes nothing.
            For Each t In {Tuple.Create("vsWhite", False), Tuple.Create("hsWhite", True), _
                           Tuple.Create("hos1", True), Tuple.Create("vos1", False)}
                Dim c As Object = form.Controls.Find(t.Item1, True)(0)
                Dim got As List(Of DraleVik.ControlEventArgs) = Listen(c)
                Dim onX As Double = If(t.Item2, 0.9, 0.5), onY As Double = If(t.Item2, 0.5, 0.9)
                Press(c, 1 - onX, 1 - onY)
                Assert.False(c.Value, t.Item1)
                Assert.Empty(got)
                Press(c, onX, onY)
                Assert.True(c.Value, t.Item1)
                Assert.Equal(CByte(ControlEventArgs.Device.Mouse), got(0).DeviceInput)
                Assert.Equal(MouseButtons.Left, got(0).MouseButton)
                Press(c, onX, onY)
                Assert.True(c.Value, t.Item1)
                Press(c, 1 - onX, 1 - onY)
                Assert.False(c.Value, t.Item1)
                If Not c.KeyInput Then
                    Raise(c, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                    Assert.False(c.Value, t.Item1)
                    c.KeyInput = True
                End If
                Raise(c, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.True(c.Value, t.Item1)
                Assert.Equal(3, got.Count)
                Assert.Equal(CByte(ControlEventArgs.Device.Keyboard), got(2).DeviceInput)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub HSwitchIsVSwitchTurnedOnItsSideWithItsLabelsUpright()
        For Each v As Boolean In {False, True}
            Dim vs As New VSwitch(), hs As New HSwitch()
            Assert.True(hs.Enabled)
            Assert.Equal(New Size(120, 60), hs.Size)
            For Each s As VSwitch In {vs, hs}
                s.Value = v
                s.SwitchColorProperties.ShadowDarkColor = Color.Black
                s.SwitchColorProperties.ShadowLightColor = Color.Black
                s.TextProperties.ONString = ""
                s.TextProperties.OFFString = ""
            Next
            Dim a As Bitmap = Shot(vs), b As Bitmap = Shot(hs)
            a.RotateFlip(RotateFlipType.Rotate270FlipNone)
            ' Blocks of 10 x 10 pixels match but for the antialiasing of the edges.
            For bx As Integer = 0 To 110 Step 10
                For by As Integer = 0 To 50 Step 10
                    Dim d As Integer = 0
                    For x As Integer = bx To bx + 9
                        For y As Integer = by To by + 9
                            Dim p As Color = a.GetPixel(x, y), q As Color = b.GetPixel(x, y)
                            d += CInt(p.R) + p.G + p.B - q.R - q.G - q.B
                        Next
                    Next
                    Assert.True(Math.Abs(d) \ 300 < 80, v & " " & bx & "," & by)
                Next
            Next
        Next
        Dim h As New HSwitch() With {.Value = True}
        h.TextProperties.TextFont = New Font(FontFamily.GenericSansSerif, 20)
        h.TextProperties.OFFString = "I"
        h.TextProperties.ONStringColor = Color.Lime
        h.TextProperties.OFFStringColor = Color.Red
        Dim c As Bitmap = Shot(h)
        ' On, the ON label stands on the flat right half and the OFF label on the raised left half.
        For Each t In {Tuple.Create(Color.Lime, 60), Tuple.Create(Color.Red, 0)}
            Dim box As Rectangle = Rectangle.Empty
            For x As Integer = t.Item2 To t.Item2 + 59
                For y As Integer = 0 To 59
                    If c.GetPixel(x, y).ToArgb() = t.Item1.ToArgb() Then _
                        box = If(box.IsEmpty, New Rectangle(x, y, 1, 1), Rectangle.Union(box, New Rectangle(x, y, 1, 1)))
                Next
            Next
            Assert.True(box.Height > box.Width AndAlso box.Width > 0, t.Item1.Name & " " & box.ToString())
        Next
    End Sub

    <Fact>
    Public Sub ToggleFlipsByClickAndKeyAndItsLampShowsTheState()
        Using form As New frmDemoSwitchToggle()
            form.Show()
            Application.DoEvents()
            Dim tg As Toggle = form.Controls.Find("Toggle6", True)(0)
            Dim got As List(Of DraleVik.ControlEventArgs) = Listen(tg)
            Dim lampX As Integer = tg.Width \ 2, lampY As Integer = tg.Height \ 10 + tg.Width \ 6
            Assert.Equal(Color.Red.ToArgb(), Shot(tg).GetPixel(lampX, lampY).ToArgb())
            Press(tg, 0.5, 0.7)
            Assert.True(tg.Value)
            Assert.Equal(Color.Lime.ToArgb(), Shot(tg).GetPixel(lampX, lampY).ToArgb())
            Raise(tg, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.True(tg.Value)
            tg.KeyInput = True
            Raise(tg, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.False(tg.Value)
            Assert.Equal(2, got.Count)
            Assert.Equal(CByte(ControlEventArgs.Device.Mouse), got(0).DeviceInput)
            Assert.Equal(CByte(ControlEventArgs.Device.Keyboard), got(1).DeviceInput)
        End Using
    End Sub

    <Fact>
    Public Sub TimerFlipsHsAndVsInTurnAndTheLeversEveryTick()
        Using form As New frmDemoSwitchToggle()
            Dim tick As MethodInfo = form.GetType().GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim hs As Object = form.Controls.Find("hs", True)(0), vs As Object = form.Controls.Find("vs", True)(0)
            Dim hos2 As Object = form.Controls.Find("hos2", True)(0), vos2 As Object = form.Controls.Find("vos2", True)(0)
            tick.Invoke(form, New Object() {Nothing, EventArgs.Empty})
            Assert.True(hs.Value)
            Assert.Equal(Color.Red, hs.TextProperties.ONStringColor)
            Assert.False(vs.Value)
            Assert.True(hos2.Value)
            Assert.Equal(Color.FromArgb(0, 255, 0), vos2.LightColor)
            tick.Invoke(form, New Object() {Nothing, EventArgs.Empty})
            Assert.True(vs.Value)
            Assert.Equal(Color.Black, vs.TextProperties.OFFStringColor)
            Assert.False(hos2.Value)
            Assert.Equal(Color.FromArgb(255, 0, 0), hos2.LightColor)
        End Using
    End Sub
End Class
