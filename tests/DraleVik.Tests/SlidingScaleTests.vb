Imports DraleVik
Imports Xunit

Public Class SlidingScaleTests

    Private Shared Function Gauge(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub ValueSetStandsUnderTheNeedle()
        ' One blue major tick every 100 units, 2 px a unit: with 30 under the needle the 0 tick stands 60 px left of it.
        Dim s As New HSlidingScale()
        s.Size = New Size(200, 64)
        s.Appearance.Style3D = False
        s.Appearance.Ticks.MajorTicksCount = 1
        s.Appearance.Ticks.MinorTicksCount = 0
        s.Appearance.Ticks.MajorTickColor = Color.Blue
        s.Values.Value = 30
        Using bmp As New Bitmap(200, 64)
            s.DrawToBitmap(bmp, New Rectangle(0, 0, 200, 64))
            Dim blue = Function(x As Integer) Enumerable.Range(x - 1, 3).Any(Function(i) bmp.GetPixel(i, 56).ToArgb() = Color.Blue.ToArgb())
            Assert.True(blue(40))
            Assert.False(blue(100))
        End Using
        Assert.Equal("30", s.Values.ValueInString)
    End Sub

    <Fact>
    Public Sub DragSlidesTheTapeAndAnUnlimitedScaleStopsAtMax()
        Using form As New Demo_SlidingScale_VB.Form1()
            form.Show()
            Application.DoEvents()
            ' Dragging the tape a quarter of its width to the left brings a quarter of ScaleRange under the needle.
            Dim h = Gauge(Of HSlidingScale)(form, "HSlidingScale1")
            Fire(h, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 200, 30, 0))
            Fire(h, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 200 - h.Width \ 4, 30, 0))
            Assert.Equal(25, h.Values.Value)
            Assert.Equal("25", h.Values.ValueInString)
            Fire(h, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, -900, 30, 0))
            Fire(h, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 0, -900, 30, 0))
            Assert.Equal(100, h.Values.Value)
            ' A vertical tape dragged down brings the larger values under the needle.
            Dim v = Gauge(Of VSlidingScale)(form, "VSlidingScale1")
            Fire(v, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 30, 100, 0))
            Fire(v, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 30, 100 + v.Height \ 2, 0))
            Assert.Equal(50, v.Values.Value)
        End Using
    End Sub

    <Fact>
    Public Sub KeysStepTheValueAndACircularScaleWraps()
        Using form As New Demo_SlidingScale_VB.Form1()
            form.Show()
            Application.DoEvents()
            ' VSlidingScale2: Circular 0 to 100, "$", KeyInput on: below Min comes Max - 1, and Max is Min again.
            Dim v = Gauge(Of VSlidingScale)(form, "VSlidingScale2")
            Fire(v, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
            Assert.Equal(99, v.Values.Value)
            Assert.Equal("99$", v.Values.ValueInString)
            Fire(v, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
            Assert.Equal(0, v.Values.Value)
            ' HSlidingScale1 has KeyInput off.
            Dim h = Gauge(Of HSlidingScale)(form, "HSlidingScale1")
            Fire(h, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
            Assert.Equal(0, h.Values.Value)
        End Using
    End Sub
End Class
