Imports System.ComponentModel
Imports Xunit
Imports H = DraleVik.HSlider
Imports V = DraleVik.VSlider

Public Class SliderTests

    <Fact>
    Public Sub HSliderValueFillsTheBarToItAndRaisesValueChanged()
        Dim s As New H()
        s.Appearance.Style3D = False
        Dim got As DraleVik.ControlEventArgs = Nothing
        AddHandler s.ValueChanged, Sub(o, e) got = e
        s.Values.Value = 75
        Assert.Equal(0, got.DeviceInput)
        ' The bar runs from x 10 to 284 at mid-height: red up to 215.5, grey after it.
        Using bmp As Bitmap = Shot(s)
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(150, 68).ToArgb())
            Assert.Equal(Color.Gray.ToArgb(), bmp.GetPixel(260, 68).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub HSliderDragAndKeysMoveTheValueWithinMinAndMax()
        Dim s As New H()
        Dim scrolls As Integer = 0
        AddHandler s.Scroll, Sub(o, e) scrolls += 1
        Shot(s).Dispose()
        Fire(s, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 147, 68, 0))
        Assert.Equal(50.0!, s.Values.Value)
        Fire(s, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 400, 68, 0))
        Assert.Equal(100.0!, s.Values.Value)
        Fire(s, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 400, 68, 0))
        Fire(s, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 10, 68, 0))
        Assert.Equal(100.0!, s.Values.Value)
        Fire(s, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
        Assert.Equal(100.0!, s.Values.Value)
        s.KeyInput.KeyInput = True
        s.KeyInput.Increment = 30
        Fire(s, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
        Assert.Equal(70.0!, s.Values.Value)
        Fire(s, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        Fire(s, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        Assert.Equal(100.0!, s.Values.Value)
        Assert.Equal(4, scrolls)
    End Sub

    <Fact>
    Public Sub VSliderDragAndKeysMoveTheValueWithMaxAtTheTop()
        Dim s As New V()
        s.Appearance.Style3D = False
        Dim scrolls As Integer = 0
        AddHandler s.Scroll, Sub(o, e) scrolls += 1
        Shot(s).Dispose()
        ' The bar runs from y 10 to 201: y 58 is three quarters up it.
        Fire(s, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 64, 58, 0))
        Fire(s, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 64, 58, 0))
        Assert.InRange(s.Values.Value, 74.0!, 76.0!)
        Using bmp As Bitmap = Shot(s)
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(64, 150).ToArgb())
            Assert.Equal(Color.Gray.ToArgb(), bmp.GetPixel(64, 30).ToArgb())
        End Using
        Fire(s, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 64, 300, 0))
        Assert.Equal(0.0!, s.Values.Value)
        s.KeyInput.KeyInput = True
        Fire(s, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
        Assert.Equal(0.0!, s.Values.Value)
        Fire(s, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        Assert.Equal(1.0!, s.Values.Value)
        Assert.Equal(4, scrolls)
    End Sub

    ' An image cursor with no image: the slider paints on, with no message box from its paint.
    <Fact>
    Public Sub MissingCursorImageOpensNoBoxWhilePainting()
        Dim h As New H(), v As New V()
        h.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Image
        v.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Image
        Assert.Equal(0, BoxesDuring(Sub()
                                        Shot(h).Dispose()
                                        Shot(v).Dispose()
                                    End Sub))
    End Sub

    <Fact>
    Public Sub ScaleTextFollowsUnitAndFormat()
        Dim s As New V()
        s.Values.Value = 40
        s.ScaleProperties.Unit = "K"
        Assert.Equal("40K", s.Values.ValueInString)
        s.ScaleProperties.Format = "<Time>"
        Assert.Equal("Long Time", s.ScaleProperties.Format)
        Assert.Equal(DraleVik.Varie.FormatOutput(40, "K", "Long Time"), s.Values.ValueInString)
        s.ScaleProperties.Format = "<Numeric>"
        Assert.Equal("40K", s.Values.ValueInString)
    End Sub

    <Fact>
    Public Sub ValueCursorIsAtLeast24Wide()
        Dim s As New V()
        s.Appearance.CursorProperties.CursorWidth = 10
        s.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Circolare
        Assert.Equal(24.0!, s.Appearance.CursorProperties.CursorWidth)
        s.Appearance.CursorProperties.CursorWidth = 30
        s.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Circolare
        Assert.Equal(30.0!, s.Appearance.CursorProperties.CursorWidth)
    End Sub

    <Fact>
    Public Sub DemoTimerRaisesTheThermometerAndTheLettering()
        Dim form As New DemoSlider_VB.frmDemoSlider()
        form.Show()
        Dim t As Date = Now.AddMilliseconds(800)
        While Now < t
            Application.DoEvents()
        End While
        Dim thermo As V = CType(form.Controls.Find("vsThermometer", True)(0), V)
        Dim letters As H = CType(form.Controls.Find("hsDraleVik", True)(0), H)
        form.Close()
        Assert.InRange(thermo.Values.Value, 0.1!, 2.0!)
        Assert.Equal(thermo.Values.Value, letters.Values.Value)
    End Sub

    <Fact>
    Public Sub DemoLetteringShowsTheSliderBeneathOnScreen()
        Dim form As New DemoSlider_VB.frmDemoSlider()
        form.Show()
        Dim button As Button = CType(form.Controls.Find("Button1", True)(0), Button)
        CType(form.Controls.Find("hsDraleVik", True)(0), H).Values.Value = 10
        Dim t As Date = Now.AddMilliseconds(500)
        While Now < t
            Application.DoEvents()
        End While
        ' The first point of the middle row outside the button's Region is in the stem of the D.
        Dim x As Integer = 0
        While button.Region.IsVisible(x, 23)
            x += 1
        End While
        Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(button.PointToScreen(New Point(x + 1, 23)), Point.Empty, New Size(1, 1))
            form.Close()
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub TransparentBackgroundKeepsOnlyThePaintedShapes()
        Dim s As New H()
        s.BackgroundTransparent = True
        Shot(s).Dispose()
        Assert.True(s.Region.IsVisible(150, 68))
        Assert.False(s.Region.IsVisible(150, 130))
        s.BackgroundTransparent = False
        Shot(s).Dispose()
        Assert.True(s.Region.IsVisible(150, 130))
    End Sub

    <Fact>
    Public Sub LanguageChoosesThePropertyDescriptions()
        Dim s As New V()
        Dim d As DescriptionAttribute = GetType(V).GetProperty("Values").GetCustomAttributes(GetType(DescriptionAttribute), True)(0)
        s.Language = V.LocalLanguage.Italian
        Assert.Equal("Valori del controllo", d.Description)
        s.Language = V.LocalLanguage.English
        Assert.Equal("Values of the control", d.Description)
    End Sub

End Class
